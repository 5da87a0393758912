' Stand-in for the Crystal Reports runtime (CrystalDecisions.*): see README.

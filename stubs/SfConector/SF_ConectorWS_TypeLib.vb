' Stand-in for the CFDI stamping connector SF_ConectorWS_TypeLib: see README.

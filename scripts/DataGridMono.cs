// Mono's DataGrid.CurrentRowIndex is 0 on an empty list where .NET gives -1 (the list position), so the forms' usual
// "If grd.CurrentRowIndex <> -1 Then grd.Select(0)" throws under Mono. This writes a copy of System.Windows.Forms
// whose getter also returns -1 when the list is empty: args = source dll, target dll.
using System.Linq; using Mono.Cecil; using Mono.Cecil.Cil;
class DataGridMono {
  static MethodDefinition M(TypeDefinition d, string n) { return d.Methods.First(x => x.Name == n); }
  static void Main(string[] a) {
    var asm = AssemblyDefinition.ReadAssembly(a[0]);
    var t = asm.MainModule.GetType("System.Windows.Forms.DataGrid");
    var lm = M(t, "get_ListManager"); var m = M(t, "get_CurrentRowIndex");
    var il = m.Body.GetILProcessor(); m.Body.Instructions.Clear(); var m1 = il.Create(OpCodes.Ldc_I4_M1);
    il.Append(il.Create(OpCodes.Ldarg_0)); il.Append(il.Create(OpCodes.Call, lm)); il.Append(il.Create(OpCodes.Brfalse, m1));
    il.Append(il.Create(OpCodes.Ldarg_0)); il.Append(il.Create(OpCodes.Call, lm));
    il.Append(il.Create(OpCodes.Callvirt, M(asm.MainModule.GetType("System.Windows.Forms.CurrencyManager"), "get_Count")));
    il.Append(il.Create(OpCodes.Brfalse, m1));
    il.Append(il.Create(OpCodes.Ldarg_0)); il.Append(il.Create(OpCodes.Call, M(t, "get_CurrentRow"))); il.Append(il.Create(OpCodes.Ret));
    il.Append(m1); il.Append(il.Create(OpCodes.Ret));
    asm.Write(a[1]);
  }
}

// Mono's DataGrid.CurrentRowIndex is 0 on an empty list where .NET gives -1 (the list position), so the forms' usual
// "If grd.CurrentRowIndex <> -1 Then grd.Select(0)" throws under Mono; and setting it on a grid that is not shown is
// ignored, so code that walks a grid's rows reads the first row again. This writes a copy of System.Windows.Forms whose
// CurrentRowIndex is the list position, as on .NET: args = source dll, target dll.
using System.Linq; using Mono.Cecil; using Mono.Cecil.Cil;
class DataGridMono {
  static MethodDefinition M(TypeDefinition d, string n) { return d.Methods.First(x => x.Name == n); }
  static void Main(string[] a) {
    var asm = AssemblyDefinition.ReadAssembly(a[0]);
    var t = asm.MainModule.GetType("System.Windows.Forms.DataGrid");
    var cm = asm.MainModule.GetType("System.Windows.Forms.CurrencyManager");
    var lm = M(t, "get_ListManager");
    // get: the list position, as .NET gives it (-1 on an empty list or with no list).
    var g = M(t, "get_CurrentRowIndex"); var il = g.Body.GetILProcessor(); g.Body.Instructions.Clear();
    var m1 = il.Create(OpCodes.Ldc_I4_M1);
    il.Append(il.Create(OpCodes.Ldarg_0)); il.Append(il.Create(OpCodes.Call, lm)); il.Append(il.Create(OpCodes.Brfalse, m1));
    il.Append(il.Create(OpCodes.Ldarg_0)); il.Append(il.Create(OpCodes.Call, lm));
    il.Append(il.Create(OpCodes.Callvirt, M(cm, "get_Position"))); il.Append(il.Create(OpCodes.Ret));
    il.Append(m1); il.Append(il.Create(OpCodes.Ret));
    // A grid without a window keeps the cell it is given instead of throwing (.NET keeps it too).
    var c = M(t, "set_CurrentCell"); var ic = c.Body.GetILProcessor();
    var msg = c.Body.Instructions.First(x => x.OpCode == OpCodes.Ldstr && (string)x.Operand == "CurrentCell cannot be set at this time.");
    var nw = msg.Next; var th = nw.Next;
    ic.Replace(msg, ic.Create(OpCodes.Ldarg_0)); ic.Replace(nw, ic.Create(OpCodes.Ldarg_1));
    ic.Replace(th, ic.Create(OpCodes.Stfld, t.Fields.First(x => x.Name == "current_cell")));
    ic.InsertAfter(c.Body.Instructions.First(x => x.OpCode == OpCodes.Stfld && x.Operand is FieldDefinition && ((FieldDefinition)x.Operand).Name == "current_cell"), ic.Create(OpCodes.Ret));
    // set: the grid's own setter, then the list position, so code that walks the rows of a
    // grid that is not shown moves through them as on .NET.
    var s = M(t, "set_CurrentRowIndex"); il = s.Body.GetILProcessor(); s.Body.Instructions.Clear();
    var fin = il.Create(OpCodes.Ret); var lista = il.Create(OpCodes.Ldarg_0);
    il.Append(il.Create(OpCodes.Ldarg_0)); il.Append(il.Create(OpCodes.Ldarg_1)); il.Append(il.Create(OpCodes.Call, M(t, "set_CurrentRow")));
    il.Append(lista); il.Append(il.Create(OpCodes.Call, lm)); il.Append(il.Create(OpCodes.Brfalse, fin));
    il.Append(il.Create(OpCodes.Ldarg_1)); il.Append(il.Create(OpCodes.Ldc_I4_0)); il.Append(il.Create(OpCodes.Blt, fin));
    il.Append(il.Create(OpCodes.Ldarg_1)); il.Append(il.Create(OpCodes.Ldarg_0)); il.Append(il.Create(OpCodes.Call, lm));
    il.Append(il.Create(OpCodes.Callvirt, M(cm, "get_Count"))); il.Append(il.Create(OpCodes.Bge, fin));
    il.Append(il.Create(OpCodes.Ldarg_0)); il.Append(il.Create(OpCodes.Call, lm)); il.Append(il.Create(OpCodes.Ldarg_1));
    il.Append(il.Create(OpCodes.Callvirt, M(cm, "set_Position")));
    il.Append(fin);
    asm.Write(a[1]);
  }
}

// Mono's DataGrid.CurrentRowIndex is 0 on an empty list where .NET gives -1 (the list position), so the forms' usual
// "If grd.CurrentRowIndex <> -1 Then grd.Select(0)" throws under Mono; and setting it on a grid that is not shown is
// ignored, so code that walks a grid's rows reads the first row again. This writes a copy of System.Windows.Forms whose
// CurrentRowIndex is the list position, as on .NET, and whose members below act as .NET's do:
// args = source dll, target dll.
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
    // With no row (an empty list and no add row) Edit, run on entering the grid, and the CurrentCell setter, run by
    // CurrentRowIndex = 0, do nothing, as on .NET; Mono reads row 0 and throws.
    foreach (var v in new[] { M(t, "Edit"), c }) { var iv = v.Body.GetILProcessor(); var v0 = v.Body.Instructions[0];
      foreach (var x in new[] { iv.Create(OpCodes.Ldarg_0), iv.Create(OpCodes.Ldfld, t.Fields.First(y => y.Name == "rows")), iv.Create(OpCodes.Ldlen), iv.Create(OpCodes.Brtrue, v0), iv.Create(OpCodes.Ret) }) iv.InsertBefore(v0, x); }
    // The same table style added again is accepted, as on .NET; only another style with its mapping name is refused.
    var gt = asm.MainModule.GetType("System.Windows.Forms.GridTableStylesCollection"); var ai = M(gt, "AddInternal"); var ia = ai.Body.GetILProcessor(); var a0 = ai.Body.Instructions[0];
    foreach (var x in new[] { ia.Create(OpCodes.Ldarg_0), ia.Create(OpCodes.Ldfld, gt.Fields.First(y => y.Name == "items")), ia.Create(OpCodes.Ldarg_1),
      ia.Create(OpCodes.Callvirt, asm.MainModule.ImportReference(typeof(System.Collections.ArrayList).GetMethod("Contains"))),
      ia.Create(OpCodes.Brtrue, ai.Body.Instructions.First(y => y.OpCode == OpCodes.Throw).Next) }) ia.InsertBefore(a0, x);
    // A form that its own Load closed is not made again when Mono's CreateControl, entered twice, goes on (.NET ends
    // Application.Run quietly): Mono would set the menu of the destroyed window.
    var oc = M(asm.MainModule.GetType("System.Windows.Forms.Form"), "OnCreateControl"); var io = oc.Body.GetILProcessor(); var o0 = oc.Body.Instructions[0];
    foreach (var x in new[] { io.Create(OpCodes.Ldarg_0), io.Create(OpCodes.Call, M(asm.MainModule.GetType("System.Windows.Forms.Control"), "get_IsDisposed")),
      io.Create(OpCodes.Brfalse, o0), io.Create(OpCodes.Ret) }) io.InsertBefore(o0, x);
    // ComboBox.SelectedItem given a value that is not Nothing and that its list does not hold changes nothing, as on .NET;
    // Mono clears the selection and raises SelectedIndexChanged. Nothing still clears it.
    var cb = asm.MainModule.GetType("System.Windows.Forms.ComboBox"); var si = M(cb, "set_SelectedItem"); var isi = si.Body.GetILProcessor(); var s0 = si.Body.Instructions[0];
    var items = M(cb, "get_Items"); var iof = M(cb.NestedTypes.First(y => y.Name == "ObjectCollection"), "IndexOf");
    foreach (var x in new[] { isi.Create(OpCodes.Ldarg_1), isi.Create(OpCodes.Brfalse, s0), isi.Create(OpCodes.Ldarg_0), isi.Create(OpCodes.Call, items),
      isi.Create(OpCodes.Ldarg_1), isi.Create(OpCodes.Callvirt, iof), isi.Create(OpCodes.Ldc_I4_0), isi.Create(OpCodes.Bge, s0), isi.Create(OpCodes.Ret) }) isi.InsertBefore(s0, x);
    asm.Write(a[1]);
  }
}

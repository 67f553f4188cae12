' Stand-in for the script engine of the Internet Explorer control: Jint runs the page's own
' <script> code and javascript: addresses, on the same elements that Document gives the programs
' (document.forms[i], document.<form>, form.<control>, form.action, form.submit(), control.value,
' document.getElementById).
Imports System.Linq
Imports Jint

Namespace AxSHDocVw

    Friend Class Script

        ' Builds the script's document from FORMS: [[form index, form name, [[control index, name], ...]], ...]
        Private Const Prelude As String = "var window = this;
var document = (function () {
  var made = {};
  function el(i) {
    if (i < 0) return null;
    if (made[i]) return made[i];
    var o = made[i] = {};
    ['value', 'checked', 'action', 'name', 'type', 'innerText'].forEach(function (p) {
      Object.defineProperty(o, p, { get: function () { return __get(i, p); }, set: function (v) { __set(i, p, v); } });
    });
    o.submit = function () { __call(i, 'submit'); };
    o.click = function () { __call(i, 'click'); };
    return o;
  }
  var d = { forms: [], getElementById: function (id) { return el(__byId(String(id))); } };
  FORMS.forEach(function (f) {
    var form = el(f[0]);
    d.forms.push(form);
    if (f[1] && !(f[1] in d)) d[f[1]] = form;
    f[2].forEach(function (c) { if (!(c[1] in form)) form[c[1]] = el(c[0]); });
  });
  return d;
})();"

        Private ReadOnly _engine As New Engine()

        Public Sub New(ByVal doc As Document)
            _engine.SetValue("__get", New Func(Of Integer, String, Object)(Function(i, p) CallByName(doc.All(i), p, CallType.Get)))
            _engine.SetValue("__set", New Action(Of Integer, String, Object)(Sub(i, p, v) CallByName(doc.All(i), p, CallType.Let, v)))
            _engine.SetValue("__call", New Action(Of Integer, String)(Sub(i, m) CallByName(doc.All(i), m, CallType.Method)))
            _engine.SetValue("__byId", New Func(Of String, Integer)(Function(id) doc.All.FindIndex(Function(x) x.Attr("id") = id)))
            Dim forms = doc.All.Where(Function(f) f.Tag = "form").Select(Function(f) "[" & doc.All.IndexOf(f) & "," & Quote(f.name) & ",[" & _
                String.Join(",", f.Controls.Where(Function(c) c.name <> "").Select(Function(c) "[" & doc.All.IndexOf(c) & "," & Quote(c.name) & "]")) & "]]")
            Run(Prelude.Replace("FORMS", "[" & String.Join(",", forms) & "]"))
            For Each code As Element In doc.All.Where(Function(x) x.Tag = "script" AndAlso x.Attr("src") Is Nothing)
                Run(code.innerHTML)
            Next
        End Sub

        Private Shared Function Quote(ByVal s As String) As String
            Return "'" & s.Replace("\", "\\").Replace("'", "\'") & "'"
        End Function

        ' A script error stops that script only, as in IE.
        Public Sub Run(ByVal code As String)
            Try
                _engine.Execute(code)
            Catch ex As Exception
                Console.Error.WriteLine("script: " & ex.Message)
            End Try
        End Sub

    End Class

End Namespace

Imports System.Reflection

' Answers, in order, the modal boxes that a handler opens, as a user would, and keeps what each one said.
' An answer is a DialogResult (the button pressed), a String (typed into an input box, then OK)
' or an Action(Of Form) that works the form itself, run apart from this timer so that it can answer the boxes
' that the action opens; a box with no answer left gets OK.
Public Module Dialogos

    Public Function Contesta(ByVal accion As Action, ParamArray ByVal respuestas() As Object) As List(Of String)
        Dim textos As New List(Of String)
        Dim pendientes As New Queue(Of Object)(respuestas)
        Dim vistas As New HashSet(Of Form)
        Dim reloj As New Timer With {.Interval = 100}
        AddHandler reloj.Tick, Sub()
                                   For Each caja In Application.OpenForms.Cast(Of Form)().Where(Function(f) f.Modal AndAlso f.Visible AndAlso vistas.Add(f)).ToList()
                                       Dim respuesta = If(pendientes.Count > 0, pendientes.Dequeue(), DialogResult.OK)
                                       Dim texto = caja.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                                       textos.Add(If(texto Is Nothing, caja.Text, CStr(texto.GetValue(caja))))
                                       If TypeOf respuesta Is Action(Of Form) Then
                                           caja.BeginInvoke(respuesta, caja)
                                       ElseIf TypeOf respuesta Is String Then
                                           caja.Controls.OfType(Of TextBox)().First().Text = CStr(respuesta)
                                           caja.DialogResult = DialogResult.OK
                                       Else
                                           caja.DialogResult = CType(respuesta, DialogResult)
                                       End If
                                   Next
                               End Sub
        reloj.Start()
        Try
            accion()
        Finally
            reloj.Dispose()
        End Try
        Return textos
    End Function

End Module

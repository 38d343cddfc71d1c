Imports System.Reflection

''' <summary>
''' Runs the programs' forms in the test. A message box is modal; under Mono it is a Form in
''' Application.OpenForms, so a timer on the test's thread closes each one that comes up and keeps
''' what it said. Where the form answers later, Obavi waits until Gotovo or a message box.
''' </summary>
Public Module Prozori
    Public Function Obavi(ByVal Forma As Form, ByVal Radnja As Action, Optional ByVal Gotovo As Func(Of Boolean) = Nothing) As List(Of String)
        Dim Poruke As New List(Of String)
        Dim Sat As New Timer With {.Interval = 50}
        AddHandler Sat.Tick, Sub()
                                 For Each Druga As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                     If Druga IsNot Forma Then
                                         Poruke.Add(CStr(Druga.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(Druga)))
                                         Druga.Close()
                                     End If
                                 Next
                             End Sub
        Sat.Start()
        Radnja()
        Dim Rok = DateTime.Now.AddSeconds(20)
        Do While Gotovo IsNot Nothing AndAlso Not Gotovo() AndAlso Poruke.Count = 0 AndAlso DateTime.Now < Rok
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
        Sat.Dispose()
        Return Poruke
    End Function

    Public Function Kontrola(Of T As Control)(ByVal Forma As Form, ByVal Ime As String) As T
        Return CType(Forma.Controls(Ime), T)
    End Function
End Module

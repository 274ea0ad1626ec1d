Imports Microsoft.Win32

Module Settings
    Dim r As RegistryKey = Registry.CurrentUser.CreateSubKey("Software\RenvoRia\ChisaiSudoku")
    Sub New()
        Dim sk As RegistryKey = r.OpenSubKey("1.0.3.0")
        If sk IsNot Nothing Then
            For Each v As String In sk.GetValueNames
                SetValue(v, sk.GetValue(v))
            Next
            sk.Close()
            r.DeleteSubKey("1.0.3.0")
        End If
    End Sub
    Sub SetValue(ByVal key As String, ByVal value As Object)
        r.SetValue(key, value)
    End Sub
    Function GetValue(ByVal key As String, ByVal defaultvalue As Object) As Object
        ' Returns defaultvalue when no value has that name.
        Return r.GetValue(key, defaultvalue)
    End Function
End Module

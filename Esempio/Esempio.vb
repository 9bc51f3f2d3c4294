Imports System.Windows.Forms

''' <summary>Shows the library's progress window and closes it by itself after three seconds.</summary>
Module Esempio
    Sub Main()
        Dim oForm As New clsFileXmlIva2019.frmImportZIP
        Dim oTimer As New Timer With {.Interval = 3000}
        AddHandler oTimer.Tick, Sub() oForm.Close()
        oTimer.Start()
        Application.Run(oForm)
    End Sub
End Module

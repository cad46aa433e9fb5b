''' <summary>
''' Shows the geometry form modally, then disposes of it once it closes.
''' </summary>
Module geometrics


    Sub GetGeometrics()
        Dim newForm As New geoMain
        newForm.ShowDialog()
        newForm.Dispose()
    End Sub

End Module

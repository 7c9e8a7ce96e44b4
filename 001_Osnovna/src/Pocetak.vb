''' <summary>
''' The start: reads the asset list from ListOsnsr.xml in the program folder, takes the current
''' year and opens the DI form.
''' </summary>
Module Pocetak

    Sub Main()
        Dim dsListOsnsr As New DataSet
        dsListOsnsr.ReadXml(AppDomain.CurrentDomain.SetupInformation.ApplicationBase + "ListOsnsr.xml")
        GListOsnsrDV = dsListOsnsr.Tables("ListOsnsr").DefaultView
        GODINA = Year(Now)

        Dim forma As New frmDIxml
        forma.ShowDialog()
        forma.Dispose()
    End Sub

End Module

#Region "Imports"


#End Region

#Region "Splash screen class"

Public NotInheritable Class SplashScreen1

#Region "Form event handlers"

    Private Sub SplashScreen1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'Detail text is intended to be set programmatically (e.g. Product version), not with the designer.
        Version.Text = System.String.Format("Version {0}", My.Application.Info.Version.ToString)
        Copyright.Text = My.Application.Info.Copyright

    End Sub

#End Region

End Class

#End Region

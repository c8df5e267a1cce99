Imports System.Reflection

Public Class SoftwareInformation

    Sub New(ByVal softwareTitle As String)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

		' Add any initialization after the InitializeComponent() call.
		SoftwareTitleLabel.Text = softwareTitle
		' Both title labels show the same caller-supplied title.
		SoftwareTitle2Label.Text = softwareTitle
	End Sub


	''' <summary>
	''' The link spans below read each label's current Text.Length, so the label texts must be
	''' assigned before the links are built.
	''' </summary>
	Protected Overrides Sub ApplyTranslations()
		CloseButton.Text = TorroTec_Resources.Resources.OK1
		TechnicalSupportLabel.Text = TorroTec_Resources.Resources.TechnicalSupport
		BuildDateLabel.Text = TorroTec_Resources.Resources.BuildDate
		SwitzerlandLabel.Text = TorroTec_Resources.Resources.Switzerland
		AntimicrobialDrugResistanceLabel.Text = TorroTec_Resources.Resources.AntimicrobialDrugResistance
		WhoLabel.Text = TorroTec_Resources.Resources.WorldHealthOrganization
		WhoAddressLabel.Text = TorroTec_Resources.NonTranslatedResources.WHOAddress
		MicrobiologyLabLabel.Text = TorroTec_Resources.Resources.MicrobiologyLaboratory
		DrsDorroTroAndJalvetraLabel.Text = TorroTec_Resources.NonTranslatedResources.DrsDorroTroAndJalvetra
		WhoCollaboratingCentreLabel.Text = TorroTec_Resources.Resources.WHOCollaboratingCentreForTheSurveillanceOfAntimicrobialResistance
		UnitedStatesLabel.Text = TorroTec_Resources.Resources.UnitedStates
		GalroviaLabel.Text = TorroTec_Resources.NonTranslatedResources.SelvovexAndWomensHospital
		GalroviaAddressLabel.Text = TorroTec_Resources.NonTranslatedResources.SelvovexAddress
		GalroviaAddress2Label.Text = TorroTec_Resources.NonTranslatedResources.BostonMa
		EmailLabel.Text = TorroTec_Resources.Resources.Email
        CopyrightLabel.Text = TorroTec_Resources.Resources.Copyright
        CALNEVIODotOrgLink.Text = TorroTec_Resources.NonTranslatedResources.CALNEVIOWebSite
        WHOLink.Text = TorroTec_Resources.Resources.WorldHealthOrganizationsCALNEVIOPage
        BuildNumberTextBox.Text = TorroTec_Resources.Resources.BuildNumber
        DrDorrotroEmail.Text = TorroTec_Resources.NonTranslatedResources.DrDorroTroEmail
        DrJalvetraEmail.Text = TorroTec_Resources.NonTranslatedResources.DrJalvetraEmail
        HelpEmail.Text = TorroTec_Resources.NonTranslatedResources.HelpEmail

        ' Each link covers characters 0 to the full text length, so the whole label text is
        ' clickable. The third argument becomes LinkData, which Link_Clicked later opens.
        Dim pageLink = New LinkLabel.Link(0, CALNEVIODotOrgLink.Text.Length, "https://www.software.example")
        CALNEVIODotOrgLink.Links.Add(pageLink)

        Dim whoPageLink = New LinkLabel.Link(0, WHOLink.Text.Length, "https://www.who.int/medicines/areas/rational_use/AMR_CALNEVIO_SOFTWARE/")
        WHOLink.Links.Add(whoPageLink)

        Dim DorroTroEmailLink = New LinkLabel.Link(0, DrDorrotroEmail.Text.Length, "mailto:asample@lab.example")
        DrDorrotroEmail.Links.Add(DorroTroEmailLink)

        Dim JalvetraEmailLink = New LinkLabel.Link(0, DrJalvetraEmail.Text.Length, "mailto:csample@software.example")
        DrJalvetraEmail.Links.Add(JalvetraEmailLink)

        Dim helpEmailLink = New LinkLabel.Link(0, HelpEmail.Text.Length, "mailto:help@software.example")
        HelpEmail.Links.Add(helpEmailLink)

        Dim compileDate = Misc.GetBuildDate()
        CopyrightLabel.Text = String.Format("{0} 1989-{1}", TorroTec_Resources.Resources.Copyright, compileDate.Year)
        ' The build date is shown as year-month-day, for example 2 followed by 9 digits in the
        ' pattern "yyyy-MM-dd".
        BuildDateLabel.Text = String.Format("{0} {1}", TorroTec_Resources.Resources.BuildDate, compileDate.ToInvarientString("yyyy-MM-dd"))
        BuildNumberTextBox.Text = String.Format("{0} {1}", TorroTec_Resources.Resources.BuildNumber, SystemInfo.GetShortBuildNumber)
        ' The architecture value is followed by "-bit", so 64 displays as "64-bit".
        Architecture.Text = String.Format("{0}-bit", SystemInfo.GetSystemArchitecture)
        ' This shows the file location of the executable that started the process.
        ExePathLabel.Text = Assembly.GetEntryAssembly.Location

    End Sub

    Private Sub CloseButton_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CloseButton.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' One handler serves all five link labels. Each label holds a single link whose LinkData is
    ''' either a web address or a mailto target.
    ''' </summary>
    Private Sub Link_Clicked(s As Object, e As LinkLabelLinkClickedEventArgs) Handles CALNEVIODotOrgLink.LinkClicked, WHOLink.LinkClicked, DrDorrotroEmail.LinkClicked, DrJalvetraEmail.LinkClicked, HelpEmail.LinkClicked
        ' Setting Visited changes the link's colour to the visited style.
        e.Link.Visited = True
        Dim linkClicked = e.Link.LinkData.ToString
        ' Process.Start passes the string to the shell, which opens the default browser or mail
        ' client for it.
        System.Diagnostics.Process.Start(linkClicked)
    End Sub

End Class

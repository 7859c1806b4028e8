''' <summary>
''' Opens the Item Units screen as the menu program does: it sets the values that the screen reads
''' from the appSettings of App.config, and the component folder to the one it runs from.
''' </summary>
Module Program
	Sub Main()
		Dim cfg = ConfigurationManager.AppSettings
		sMenudesc = cfg("sMenudesc")
		sCompName = cfg("sCompName")
		sUserId = cfg("sUserId")
		sAccess = cfg("sAccess")
		sFormpara = cfg("sFormpara")
		dsnCompType = cfg("dsnCompType")
		dsnCompStr = cfg("dsnCompStr")
		sComponentPath = Application.StartupPath
		Application.Run(New ICItemUnits)
	End Sub
End Module

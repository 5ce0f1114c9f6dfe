Imports PRIVETIX.Imask.Remoting.UnManagedManager
Imports PRIVETIX.Imask.Remoting.UnManagedManagerExtended

''' <summary>
''' The program's start: the licence gate, then the main window. Without a valid licence only
''' Licensing Options opens, and closing it ends the program.
''' </summary>
Module modMain
    <STAThread()> _
    Public Sub Main()
        Application.EnableVisualStyles()
        Application.SetCompatibleTextRenderingDefault(False)
        If Not ManageLicense.IsValidLicense() Then
            ' The request file is what the licence e-mail attaches.
            ManageLicenseExtended.generateSendEmailFile()
            Application.Run(My.Forms.frmLicensingOptions)
            Return
        End If
        frmHead = My.Forms.frmIMask_Head
        Application.Run(frmHead)
    End Sub
End Module

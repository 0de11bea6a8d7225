Namespace Global.SellaVia.SoftRegAuto

    ''' <summary>
    ''' Events of the registration form that the splash listens to: UnLock after a valid key was
    ''' stored, Start while the licence is valid.
    ''' </summary>
    Public Interface ISoftRegAuto_frmRegistration
        Event UnLock As EventHandler
        Event Start As EventHandler
    End Interface

    Public Interface ISoftRegAuto_frmRegistrationEx
        Inherits ISoftRegAuto_frmRegistration
        Event OnRegistrationCancelled As EventHandler
    End Interface

    ''' <summary>
    ''' The registration form the splash embeds: frmSplashRegistration for the given licence object.
    ''' The four flags and the text of the splash's call change nothing on the form.
    ''' </summary>
    Public Class frmRegistration
        Inherits Global.HCC.frmSplashRegistration

        Public Sub New(ByVal softReg As SoftReg.IHDSoftReg, ByVal flag1 As Boolean, ByVal flag2 As Boolean, ByVal flag3 As Boolean, ByVal flag4 As Boolean, ByVal text As String)
            MyBase.New(softReg)
        End Sub
    End Class

End Namespace

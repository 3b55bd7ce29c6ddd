Imports System.Runtime.InteropServices
Imports System.Text
Public Module FOXFinger

#Region " Private Members "
    Private WithEvents zk As AxZKFPEngXControl.AxZKFPEngX
#End Region

#Region " Methods "

    ''' <summary>
    ''' The body stays empty because calls are bound to the native export of this name in
    ''' Evvivia.IO.dll. The caller allocates the StringBuilder and passes its capacity in md5Size.
    ''' </summary>
    <DllImport("Evvivia.IO.dll")> _
   Private Function MD5Encrypt(ByVal data As String, ByVal md5 As StringBuilder, ByVal md5Size As Integer) As Integer

    End Function

#End Region

#Region " Types "
   Private Class FOXDevice

        Private CurrentIdentity As String

        Private CurrentPassword As String

        Private CurrentTitle As String

        Private CurrentUserName As String

        Private CurrentData As String

        Private key_secret As Char()

        Private key_index As String

        Private r0 As Integer

        Private r1 As Integer

        ''' <summary>
        ''' This always returns True, whatever the device state.
        ''' </summary>
        Friend Function linkfinger() As Boolean

            Return True

        End Function

    End Class
#End Region

End Module

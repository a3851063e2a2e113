' Stand-in for the OpenNETCF library of the PDA, which no registry here serves: only the members
' that WxPda calls.

Namespace OpenNETCF.Windows.Forms
    ''' <summary>The desktop's own colour dialog does the work.</summary>
    Public Class ColorDialog
        Inherits Global.System.Windows.Forms.ColorDialog
    End Class
End Namespace

Namespace OpenNETCF.WindowsCE.Forms
    ''' <summary>
    ''' The PDA's soft input panel. A desktop has a keyboard, so these only say on the console that
    ''' the panel would show or hide.
    ''' </summary>
    Public Class SIP
        Public Shared Sub Show()
            Console.WriteLine("SIP: the input panel would show")
        End Sub

        Public Shared Sub Hide()
            Console.WriteLine("SIP: the input panel would hide")
        End Sub
    End Class
End Namespace

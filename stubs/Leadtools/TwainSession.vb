' Replacement of the imaging library that the program imports as the Leadtools namespaces; that
' library cannot be had. TwainSession is a scanner session, a device: a plain stand-in that the
' main form declares and never uses.
Namespace Leadtools.Twain

    Public Class TwainSession
    End Class

End Namespace

Option Explicit On 

Imports System.Windows.Forms
Imports System

Imports MSTSCLib

Partial Public Class RDPControl
    Inherits System.Windows.Forms.UserControl
    Implements NorveTec.Protocol.IGenericTerminalProtocol

End Class

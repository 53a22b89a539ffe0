Imports awlwlib
Imports rdpimport
Imports System.Windows.Forms
Imports System.Windows.Forms.Control
Imports System.Net.Sockets

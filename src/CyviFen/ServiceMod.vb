' Builds a BasicHttpBinding in code for the service client and exposes the TestMode application
' setting.
Option Explicit On
Option Strict On

Imports System.ServiceModel
Imports CyviFen.PunchoutIntegratorService

Module ServiceMod
    
    Public Function CreateBindingObject() As BasicHttpBinding
        'Note:  objBinding created this way to set properties that a conventional .config file cannot manage.
        Dim objBinding As New BasicHttpBinding     'Create Binding Object in code.
        With objBinding
            ' The fifth TimeSpan argument is milliseconds, so 100000 gives a 100-second limit for
            ' sending and opening.
            .SendTimeout = New TimeSpan(0, 0, 0, 0, 100000)
            .OpenTimeout = New TimeSpan(0, 0, 0, 0, 100000)
            ' Buffered replies larger than 10000 bytes are rejected with an exception.
            .MaxReceivedMessageSize = 10000
            .ReaderQuotas.MaxStringContentLength = 10000
            .ReaderQuotas.MaxDepth = 10000
            .ReaderQuotas.MaxArrayLength = 10000
            'http://forums.asp.net/t/1243137.aspx
            .HostNameComparisonMode = HostNameComparisonMode.StrongWildcard
            .TransferMode = TransferMode.Buffered
            .MessageEncoding = WSMessageEncoding.Text
            .AllowCookies = False
            ' Transport security requires an https endpoint address.
            .Security.Mode = BasicHttpSecurityMode.Transport
        End With
        
        Return objBinding

    End Function

    Public Function GetTestMode() As Boolean

        Return My.Settings.TestMode

    End Function

End Module

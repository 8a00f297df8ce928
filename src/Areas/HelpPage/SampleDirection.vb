Imports System
Imports System.Web

Namespace Areas.HelpPage
    ''' <summary>
    ''' Indicates whether the sample is used for request or response
    ''' </summary>
    Public Enum SampleDirection
        ''' <summary>
        ''' Request is explicitly zero, so it is the enum's default value.
        ''' </summary>
        Request = 0
        Response
    End Enum
End Namespace

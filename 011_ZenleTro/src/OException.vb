' Defines two sealed exception types and a helper that turns an error code and up to three format
' arguments into an exception carrying the message that OMessage builds.
Imports ZenleTro.Tools
Imports ZenleTro.Tools.Enu
Imports ZenleTro.OError

#Region "EXCEPTION"
Friend NotInheritable Class OException
    Friend NotInheritable Class FatalApplication
        Inherits Exception
    End Class
    Friend NotInheritable Class FatalProject

        Inherits Exception

    End Class
    Friend Shared Function NewEx(ByVal CodeError As String, _
                                 Optional ByVal FormatArgument0 As String = "", _
                                 Optional ByVal FormatArgument1 As String = "", _
                                 Optional ByVal FormatArgument2 As String = "") As System.Exception
        '------------------------------------------------------------------------------------
        'But:Retourne une exception avec un message de la table ErrName.<code_erreur>
       
        '------------------------------------------------------------------------------------
        Dim s As New OMessage(CodeError, FormatArgument0, FormatArgument1, FormatArgument2)
        ' The result is a plain System.Exception, not one of the nested types, so a handler that
        ' catches only FatalApplication or FatalProject will not catch it.
        Return New Exception(s.Message)

    End Function

End Class

#End Region

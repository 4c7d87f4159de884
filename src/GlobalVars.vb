' Holds module-wide shared state: one UniSession, three UniFile handles starting as Nothing, one
' False-by-default Boolean per file, and several strings.
Imports IBMU2.UODOTNET

Module GlobalVars

    Public MachineASession As UniSession = Nothing

    Public RepParamsFile As UniFile = Nothing
    Public RocketBPFile As UniFile = Nothing
    Public VOCFile As UniFile = Nothing

    ''' <summary>
    ''' Each flag pairs with the UniFile handle declared in the same order above.
    ''' </summary>
    Public WriteAllowedtoParamsFile As Boolean = False
    Public WriteAllowedtoBPFile As Boolean = False
    Public WriteAllowedtoVOCFile As Boolean = False

    Public ProgramRev As String = "1.7.3"

    Public HelpFile As String = Nothing
    Public DisclaimerFile As String = Nothing
    Public RichTextDisplay As String = Nothing

    Public RepToolUser As Boolean = False

End Module

''' <summary>Texts of the results form: table headings, messages and help topics.</summary>
Module LANG

    Public Const LANG_Node As String = "Node"
    Public Const LANG_Element As String = "Element"
    Public Const LANG_SideNoSpace As String = "/"
    ''' <summary>
    ''' " i" and " j" begin with a space, so they can follow a heading word directly with nothing
    ''' inserted between.
    ''' </summary>
    Public Const LANG_i As String = " i"
    Public Const LANG_j As String = " j"
    Public Const LANG_And As String = " and "
    Public Const LANG_Copied As String = "Copied to the clipboard."
    Public Const LANG_DisplayParameterApplied As String = "Display option applied."
    ''' <summary>
    ''' Ends in a space so that the bounds of the range can be appended directly; the text itself
    ''' holds no numbers.
    ''' </summary>
    Public Const LANG_ErrInputMustBeAWholeNumBetween As String = "The input must be a whole number between "
    ''' <summary>
    ''' Ends with ": " so that the size value can follow it directly.
    ''' </summary>
    Public Const LANG_ModelReportPictSizeIs As String = "Picture size of the report: "
    ''' <summary>
    ''' These values are .htm page names, not text shown to the user.
    ''' </summary>
    Public Const SECTION_FRMRESULTS_DISPLACEMENTS As String = "results_displacements.htm"
    Public Const SECTION_FRMRESULTS_ELEMFORCES As String = "results_elementforces.htm"
    Public Const SECTION_FRMRESULTS_CONSTRAINTSREACTIONS As String = "results_reactions.htm"
    Public Const SECTION_FRMRESULTS_CONFIGURATION As String = "results_configuration.htm"

End Module

''' <summary>
''' State shared by the main window, the forms and the renderer: the current view and result kind,
''' the drawing buffers, the mouse tool, the selection, the undo history, the file path and the
''' program title.
''' </summary>
Module AppState

    ''' <summary>Pixels per model unit and the pixel offsets: pixel = a·Scale − Offset.</summary>
    Public Structure Axis
        Public Scale As Double
        Public OffsetX As Integer
        Public OffsetY As Integer
        Public Zoom As Double
        Public CenterX As Double
        Public CenterY As Double
        Public Width As Double
        Public Height As Double
    End Structure

    ''' <summary>Symbol size in model units and the scales of the four diagrams.</summary>
    Public Structure DiagramScales
        Public SymbolSize As Double
        Public AxialScale As Double
        Public ShearScale As Double
        Public MomentScale As Double
        Public DeflectionScale As Double
    End Structure

    ''' <summary>The diagram values kept in model files.</summary>
    Public Structure DiagramOptions
        Public Factor As Double
        Public Style As Integer
        Public Detail As Integer
    End Structure

    ''' <summary>A view: its axis, its scales and the diagram options.</summary>
    Public Structure DiagramState
        Public View As Axis
        Public Scales As DiagramScales
        Public Diagram As DiagramOptions
    End Structure

    ''' <summary>What the drawing shows; the values are the diagram indices of the results form.</summary>
    Public Enum ResultKind2
        Model = 0
        AxialForce = 1
        ShearForce = 2
        BendingMoment = 3
        Deflection = 4
        SupportReactions = 5
        None = Model
        DeformedShape = Deflection
        EndForces = SupportReactions
    End Enum

    ''' <summary>The mouse tool on the drawing; selecting is the state with no tool.</summary>
    Public Enum DrawMode
        None
        SelectMode
        AddingNode
        AddingElement
        AddingSupport
        ZoomMode
        ZoomWindowMode
        Normal = None
        Selecting = None
        DrawingMode = None
        ZoomWindow = ZoomWindowMode
    End Enum

    ''' <summary>One shape of a section catalogue: its family and the fields of its line.</summary>
    Public Structure SectionShape
        Public TableName As String
        Public Fields() As String

        Public Sub ParseLine(ByVal line As String)
            Fields = line.Split(New Char() {ControlChars.Tab, ";"c}, StringSplitOptions.None)
            TableName = Fields(0).Trim()
        End Sub
    End Structure

    Public Scale As DiagramState
    Public ResultKind As ResultKind2
    Public SelectionMode As DrawMode
    Public Canvas As Bitmap
    Public Buffer As Graphics
    Public DrawingGraphics As Graphics
    Public MinArrowLength As Integer = 8
    Public MomentArcAngle As Double = 270
    Public DefaultSymbolSize As Double = 2.0
    Public vals(,) As Double
    Public countundo As Integer

    Public SavedModel As ModelAndAnalysis.ModelStructure
    Public SavedDiagramSettings(7) As Double
    Public PreviousModel As ModelAndAnalysis.ModelStructure
    Public History() As ModelAndAnalysis.ModelStructure = {}
    Public HistoryIndex As Integer = -1

    Public LoadCaseCount As Integer
    Public LoadCaseList() As String = {}

    Public SectionShapes() As SectionShape
    Public ConcreteSectionShapes() As SectionShape
    Public SpringSectionShapes() As SectionShape
    Public NumberOfSteelSections As Integer
    Public NumberOfConcreteSections As Integer
    Public NumberOfSpringSections As Integer
    Public NamesOfSteelSectionFamilies() As String
    Public NamesOfConcreteSectionFamilies() As String
    Public NamesOfSpringSectionFamilies() As String
    Public NumberOfSteelSectionFamilies As Integer
    Public NumberOfConcreteSectionFamilies As Integer
    Public NumberOfSpringSectionFamilies As Integer
    Public NoInputData As Boolean

    Public SelectedNode As Integer
    Public SelectedElement As Integer
    Public LastElementId As Integer

    ''' <summary>The program title, the caption of every message box.</summary>
    Public ProgramTitle As String
    Public strWarning As String

    ''' <summary>The model file path; empty for a model not saved yet.</summary>
    Public CurrentFilePath As String = ""

    Public UnitsConfirmed As Boolean
    Public DisposeDialogs As Boolean
    Public AreWeInsideArcDeltaAngle As Boolean
    Public m_bEscaped As Boolean

End Module

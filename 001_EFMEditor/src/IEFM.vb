Option Strict On
Option Explicit On

Imports System.Runtime.InteropServices

''' <summary>
''' External programs bind to this fixed Guid and to the order of the members. Changing either
''' breaks clients that are already compiled.
''' </summary>
<ComVisible(True), Guid("FB6A9E86-07B4-40C7-BC6A-CC86725B2BE5")> Public Interface IEFM

    Property SourcePathname() As String
    Property LoadedModelData() As EFMEngine.ModelData
    Property WorkingPath() As String

    Property CurrentCriterion() As EFMEngine.Criterion
    Property CurrentCombo() As EFMEngine.ProjComboRel
    Property CurrentCriterionTags() As EFMEngine.GeoQueryTags

    ReadOnly Property GetProjectName() As String

    Sub SetModelData(ByVal objModelData As EFMEngine.ModelData, ByVal SourcePathnameIn As String)

    Sub SaveProject()

    'The following few VBS macro calls are the commands that EFM can respond to in code originating
    '   from an external program (such as VB6/VBA etc.)
    Sub openProject(ByRef strPathName As String)
    Sub displayApplication()
    ''' <summary>
    ''' The end time is passed as a String, while the start time is a Date.
    ''' </summary>
    Sub displayOutput_WATPLAN(ByVal EFMProjectFolder As String, ByVal EFMProjectFile As String, _
          ByVal StartDateTime As Date, ByVal EndDateTime As String, ByRef ArrRegimeInfo(,) As String, Optional ByRef blnHideCompute As Boolean = False)
    ''' <summary>
    ''' If a caller omits the optional flag, it is False.
    ''' </summary>
    Sub Compute(Optional ByRef blnHideCompute As Boolean = False)
    Sub editAlternative()
    Sub closeApplication()
    Sub createProject(ByRef strPathName As String)

    Sub cancelCompute()
    Sub Compute_WATPlan_Historical(ByRef EFMProjectFolder As String, ByRef EFMProjectFile As String, _
                                   Optional ByRef blnDisplayOutput As Boolean = False, Optional ByRef blnHideCompute As Boolean = False)

    'Purpose: Call methods will automaticly display EFM and read in the project file
    '   run EFM and the model, once the model has run and results have been written, close
    '   EFM if there is nothing else to do.  THIS DOES NOT KILL THE BLACK BOX! THERE ARE MORE FUNCTIONS
    '   BELOW FOR COMPLETING AN ANALYSIS!
    Sub Compute_WATPlan(ByVal EFMProjectFolder As String, ByVal EFMProjectFile As String, _
                                   ByVal StartDateTime As Date, ByVal EndDateTime As String, ByRef strFlowRegimeName As String, _
                                   ByRef InputDSS_Txt_File As String, ByRef OutputDSSFile As String, _
                                   ByRef DssPathNameFlow As String, ByRef DssPathNameStageRating As String, _
                                   Optional ByRef blnHideCompute As Boolean = False)

End Interface

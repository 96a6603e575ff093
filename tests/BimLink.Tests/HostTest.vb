Imports System.Globalization
Imports System.IO
Imports System.Threading

' The two model variables and the BIM stores are process-wide.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Each test runs on its own copy of the example analysis model and its own BIM file.
''' </summary>
Public MustInherit Class HostTest
    Implements IDisposable

    Protected ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), "bimlink-" & Guid.NewGuid().ToString("N"))
    Protected ReadOnly AnalysisFile As String = Path.Combine(Folder, "analysis.json")
    Protected ReadOnly BimFile As String = Path.Combine(Folder, "bim.json")
    Private ReadOnly forms As New List(Of Form)

    Protected Sub New()
        Directory.CreateDirectory(Folder)
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "example.json"), AnalysisFile)
        Environment.SetEnvironmentVariable("ANALYSIS_PROGRAM_MODEL", AnalysisFile)
        Environment.SetEnvironmentVariable("BIM_PROGRAM_MODEL", BimFile)
        Thread.CurrentThread.CurrentCulture = CultureInfo.InvariantCulture
    End Sub

    Protected Function Analysis() As JObject
        Return JObject.Parse(File.ReadAllText(AnalysisFile))
    End Function

    Protected Function Bim() As JObject
        Return JObject.Parse(File.ReadAllText(BimFile))
    End Function

    ''' <summary>The only part in the BIM file.</summary>
    Protected Function OnlyPart() As JObject
        Return CType(Assert.Single(Bim()("Parts")), JObject)
    End Function

    ''' <summary>Starts the BIM model, replacing any before, from stubs/BimProgram/models/&lt;name&gt;.json.</summary>
    Protected Sub UseBim(name As String)
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "models", name & ".json"), BimFile, True)
    End Sub

    ''' <summary>Changes the analysis model file before the program links to it.</summary>
    Protected Sub EditAnalysis(change As Action(Of JObject))
        Dim model = Analysis()
        change(model)
        File.WriteAllText(AnalysisFile, model.ToString())
    End Sub

    ''' <summary>The analysis model, linked as LINK ETABS does.</summary>
    Protected Shared Function Linked() As ETABSv17.cSapModel
        Dim oapi As ETABSv17.cOAPI = Nothing, model As ETABSv17.cSapModel = Nothing
        OBRAVEL.MILEZA.BIMLINK.LINKS.CLASS_MILEZA_LINKS_X.tryToLinkTo_ZENLELIX_ETABS(True, oapi, model)
        Return model
    End Function

    ''' <summary>A reader of the linked model with all its dictionaries filled.</summary>
    Protected Shared Function FilledReader(model As ETABSv17.cSapModel) As OBRAVEL.MILEZA.BIMLINK.READERS.cRead_ETABSV17
        Dim r As New OBRAVEL.MILEZA.BIMLINK.READERS.cRead_ETABSV17(model)
        r.fill_dictionaries_of_materials()
        r.fill_dictionaries_of_frames()
        r.fill_dictionaries_of_Shells()
        r.fill_dictionaries_of_modelPoints()
        r.fill_dictionaries_of_modelFrames()
        r.fill_dictionaries_of_model_floors_and_walls()
        Return r
    End Function

    Protected Function Shown(Of T As {Form, New})() As T
        Dim f As New T()
        forms.Add(f)
        f.Show()
        Return f
    End Function

    Protected Shared Function Find(Of T As Control)(f As Form, name As String) As T
        Return CType(f.Controls.Find(name, True).Single(), T)
    End Function

    Protected Shared Sub Click(f As Form, name As String)
        Find(Of Button)(f, name).PerformClick()
    End Sub

    ''' <summary>EC_ETABS_FORM2 after LINK ETABS and Link Tekla.</summary>
    Protected Function LinkedForm() As OBRAVEL.EC_ETABS_FORM2
        Dim f = Shown(Of OBRAVEL.EC_ETABS_FORM2)()
        Click(f, "BT_LINK_TO_ETABS")
        Click(f, "BT_LINK_TEKLA")
        Return f
    End Function

    Protected Shared Sub AssertPoint(p As JToken, x As Double, y As Double, z As Double)
        Assert.Equal({x, y, z}, {CDbl(p("X")), CDbl(p("Y")), CDbl(p("Z"))})
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each f In forms
            f.Close()
            f.Dispose()
        Next
        Environment.SetEnvironmentVariable("ANALYSIS_PROGRAM_MODEL", Nothing)
        Environment.SetEnvironmentVariable("BIM_PROGRAM_MODEL", Nothing)
        Directory.Delete(Folder, True)
    End Sub
End Class

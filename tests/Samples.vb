Imports System.IO

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' A fresh copy of the sample plants under stubs/sample_plants, and a fresh project in ProjMan,
''' which the library's code reaches as a global.
''' </summary>
Public Module Samples
    Public Function CopyPlants(<Runtime.CompilerServices.CallerFilePath> Optional here As String = "") As String
        Dim source As String = Path.Combine(Path.GetDirectoryName(Path.GetDirectoryName(here)), "stubs", "sample_plants")
        Dim target As String = Path.Combine(Path.GetTempPath(), "selrovio-test-" & Guid.NewGuid.ToString("N"))
        For Each f In Directory.GetFiles(source, "*", SearchOption.AllDirectories)
            Dim dest = Path.Combine(target, f.Substring(source.Length + 1))
            Directory.CreateDirectory(Path.GetDirectoryName(dest))
            File.Copy(f, dest)
        Next
        Return target
    End Function

    ''' <summary>
    ''' A new project file in folder, with its project info, as the start window's New makes it.
    ''' </summary>
    Public Function NewProject(folder As String, name As String, pwd As String) As FileInfo
        Funzioni.ProjMan = New project
        Dim blp As New FileInfo(Path.Combine(folder, name & ".blp"))
        Funzioni.ProjMan.setup_project(blp)
        Dim inf As info.tINFO
        inf.projname = name
        inf.pwd = Funzioni.encPWD(pwd)
        Funzioni.ProjMan.set_project_info(inf)
        Return blp
    End Function

    ''' <summary>
    ''' The plant of a sample folder, loaded the way Add > Plant loads it.
    ''' </summary>
    Public Function LoadPlant(folder As String, name As String, id As Integer) As plant.tPLANT
        Dim file As String = Path.Combine(folder, name, name & ".bpa")
        Dim p As New plant.tPLANT(name, file, id, False)
        With Funzioni.ProjMan
            .load_plant_slu(file, p)
            .load_plant_ecu(file, p)
            .load_plant_kbds(file, p)
            .load_plant_zones(file, p)
            .load_plant_dabs(file, p)
            .load_plant_sd(file, p)
            .load_plant_loop_id(file, p)
        End With
        p.fillPE(file) : p.fillADDR(file) : p.fillSRC(file) : p.fillDAB(file) : p.fillSLU(file)
        Return p
    End Function
End Module

' Seeds, saves, loads and orders the application settings held in m_Settings. LoadFromFile is the
' entry point: it puts a new Settings object in m_Settings. When no file exists yet, it runs
' InitializeSetting, which sets defaults and builds the built-in macro note tree through
' InitMacroNotes, and writes the result before reading it back. SortProjects uses Comparison to
' put the recent-project list newest first. Loading and saving catch and drop every exception, so
' callers never see one.
Imports System.IO

Partial Public Class AppSettings

  ''' <summary>
  ''' Builds one Roof master note with a single Asphalt child, which holds four groups in the order
  ''' Wind, Consequential Damage, Material Notes and Hail; each group gets one MacroNote per
  ''' dictionary entry, with the key as NoteName and the value as Description.
  ''' </summary>
  Public Sub InitMacroNotes()
    ' Created first but filled last: the Asphalt branch is attached to it only after all four
    ' groups are built.
    Dim roofMN As New MasterMacroNote
    roofMN.Name = "Roof"

    ' Parent for every group below; each group is added to asphaltMN.MacroNotes as soon as its
    ' notes are in place.
    Dim asphaltMN As New MasterMacroNote
    asphaltMN.Name = "Asphalt"

    'add master macro note
    Dim windMN As New MasterMacroNote
    windMN.Name = "Wind"

    ' One dictionary is reused for all four groups and cleared before each new batch;
    ' Dictionary.Add throws ArgumentException on a repeated key, so names within a group must be
    ' unique, compared case-sensitively.
    Dim dic As New System.Collections.Generic.Dictionary(Of String, String)
    dic.Add("Broken Seal Strip", "This is a photo of a seal strip on a shingle that has been broken by wind")
    dic.Add("Creased Shingle (at top)", "This is a photo of a shingle that has blown upwards and creased at the top")
    dic.Add("Creased Shingle (Corner)", "This is a photo of a corner of the shingle that has been blown upward and creased")
    dic.Add("Debris Damage", "This is a photo of damage to the shingle from wind driven debris")
    dic.Add("Drip Edge Debris Damage", "This is a photo of wind driven debris damage to the drip edge")
    dic.Add("Falling Coconut", "This is a photo of damage to the roof shingles from falling coconut")
    dic.Add("Falling Limb Damage", "This is a photo of damage to the shingles from a falling tree limb")
    dic.Add("Falling Mango", "This is a photo of damage to the roof shingles from falling mango fruit")
    dic.Add("Headwall Flashing Bent", "This is a photo of the head wall flashing that has been blown upward and bent requiring its replacement")
    dic.Add("Laminate Tab Blown Off", "This is a photo of a laminate tab that has blown off a shingle")
    dic.Add("Open Valley Debris Damage", "This is a photo of damage to an open valley by wind driven debris")
    dic.Add("Ridge Cap Wind Damage", "This is a photo of wind damage to the ridge cap shingles")
    dic.Add("Ridge Vent End Cap Blown Out", "This is a photo of the end cap of the ridge vent having been blown out by wind causing a wind created opening and subsequent water damage to the interior of the home.")
    dic.Add("Ridge Vent Fasteners", "This is a photo of the fasteners of the existing ridge vent having been blown upward creating damage to the ridge vent and allowing water to enter the home through the wind created opening")
    dic.Add("Seal Tab Transference", "This is a photo of a broken seal strip with transference of the asphalt from one shingle to another")
    dic.Add("Shingle Portion Blown Off", "This is a photo of a portion of a shingle being blown off by wind")
    dic.Add("Shingle Pulled Through Nails", "This is a photo of a shingle that has been blown upwards and pulled through the nail heads")
    dic.Add("Skylight Debris Damage", "This is a photo of a skylight damaged by wind driven debris")
    dic.Add("Torn Shingle", "This is a photo of a shingle torn by wind")
    dic.Add("Tree Branch Blown Across", "This is a photo of damage to the shingles by a tree branch that was blown across the roof")
    dic.Add("Water Damaged Decking", "This is a photo of water damaged decking resulting from wind damage to the shingles")
    dic.Add("Wind Damaged Shingles", "This is a photo of wind damage to the roof shingles")

    ' Copies each entry into a fresh MacroNote, so clearing the dictionary afterwards leaves the
    ' notes already added intact.
    For Each key In dic.Keys
      Dim note As New MacroNote
      note.NoteName = key
      note.Description = dic(key)
      windMN.Notes.Add(note)
    Next

    'add wind to asphalt
    asphaltMN.MacroNotes.Add(windMN)

    '======================================

    Dim consequentialDamageMN As New MasterMacroNote
    consequentialDamageMN.Name = "Consequential Damage"

    ' Without this Clear the 22 wind entries would be copied again into the Consequential Damage
    ' group.
    dic.Clear()
    dic.Add("Brittle Test", "This is a photo of a brittle test having been conducted.  The shingle creased and was damaged after raising it to a 45 degree angle")
    dic.Add("Wood Shingle Layer", "This is a photo of a layer of wood shingles below the existing roof.  The roof will need to be decked  to provide a nailable surface.")
    dic.Add("Vent Debris Damage", "This is a photo of a roof vent damaged by wind driven debris.  The shingles surrounding the roof vent are adhered to the base of the vent with sealant.  Upon replacement of the roof vent the surrounding shingles will also require replacement")
    dic.Add("Gutter Fastened Through Drip Edge", "This is a photo of gutters with fasteners drilled through the drip edge.  The gutters will need to be replaced as they will be damaged when replacing the drip edge.")
    dic.Add("Seal Strip Shingle Above", "This is a photo of the damage caused to the shingle above a wind damaged shingle when attempting to break the seal tab to make way for the new shingle to be installed")
    dic.Add("Drip Edge Continues", "This is a photo of the drip edge that extends past the damaged slope onto an undamaged slope.  Damage will be done to the shingles on the opposing slope when the full piece of drip edge is replaced.")
    dic.Add("Drip Edge Sealant Damage Decking", "This is a photo of the existing eave drip edge having been adhered by sealant to the OSB roof decking.  The roof decking along the eave will be damaged upon removal of the existing drip edge.")
    dic.Add("Felt Overlap Hip", "This is a photo of the felt on the existing roof completely overlapping the hip of the roof for increased water shedding ability.  When installing new felt on the slope of the roof that was damaged by wind it will be necessary to remove at least the first shingle on every course of the shingles on the opposing slope to make way for the roofing felt to overlap onto that slope.")
    dic.Add("Felt Overlap Ridge", "This is a photo of the felt on the existing roof overlapping the ridge of the roof for increased water shedding ability.  When installing new felt on the slope of the roof that was damaged by wind it will be necessary to remove at least the top course of the shingles on the opposing slope to make way for the roofing felt to overlap onto that slope.")
    dic.Add("Nail Damage Painted Open Soffit", "This is a photo of the painted open roof soffit.  The new roofing nails protrude through the soffit and damage to the soffit paint has occurred requiring the power washing and repainting of the soffit. ")
    dic.Add("Adhered Drip Edge Shingle Damage", "This is a photo of the shingles having been adhered to the drip edge with sealant.  Removal of the drip edge will damage the shingles.")
    dic.Add("Adhered Shingles Damage Drip Edge", "This is a photo of the shingles having been adhered to the drip edge with sealant.  Removal of the shingles will damage the drip edge.")
    dic.Add("Step Flashing Siding Damage", "This is a photo of the step flashing that goes up behind the siding.  When the step flashing is replaced it will cause damage to the siding")

    For Each key In dic.Keys
      Dim note As New MacroNote
      note.NoteName = key
      note.Description = dic(key)
      consequentialDamageMN.Notes.Add(note)
    Next

    'add consequential damage to asphalt
    asphaltMN.MacroNotes.Add(consequentialDamageMN)

    '==================================================

    Dim materialnotesMN As New MasterMacroNote
    materialnotesMN.Name = "Material Notes"

    ' Drops the 13 consequential damage entries before the material notes go in.
    dic.Clear()

    dic.Add("2 Layers", "This is a photo of a second layer of shingles")
    dic.Add("3 Layers", "This is a photo of three layers of shingles")
    dic.Add("30# Felt", "This is a photo of 30 pound felt on the existing roof")
    dic.Add("6 Nails Per Shingle", "This is a photo of the shingles on the current roof having been applied with 6 nails per shingle. The pricing for labor and materials will need to be increased from the standard 4 nails per shingle")
    dic.Add("Factory Colored Drip Edge", "This is a photo of the factory-colored drip edge present on the roof")
    dic.Add("High Profile Ridge", "This is a photo of the high-profile ridge cap installed on current roof.")
    dic.Add("Painted Drip Edge", "This is a photo of the current roof with drip edge custom painted to match fascia")
    dic.Add("Rake Felt Under Drip Edge", "This is a photo of the felt along the rake edge of the roof installed under the drip edge.  The drip edge will require replacement as it will need to be removed to install the new shingles.")
    ' The doubled quote is the VB escape for one quote character, so the stored name ends in 36
    ' followed by a single inch mark.
    dic.Add("Shingle Width - 36""", "This is a photo of the width of a shingle.  The shingles are 36 inches wide.")
    dic.Add("Shingle Width - 39""", "This is a photo of the width of a shingle.  The shingles are 39 inches wide.  The shingles are metric.")
    dic.Add("Starter On Rake", "This is a photo of the rake edge of the existing roof having a starter strip")
    dic.Add("Thickness - 25 Year", "This is a photo of the thickness of the shingle.  This is a 25 year 3-tab")
    dic.Add("Thickness - 40 Year", "This is a photo of the thickness of the shingle.  This is a 40-year asphalt laminate shingle")
    dic.Add("Thickness - 50 year", "This is a photo of the thickness of the shingle.  This is a 50-year asphalt laminate shingle")

    For Each key In dic.Keys
      Dim note As New MacroNote
      note.NoteName = key
      note.Description = dic(key)
      materialnotesMN.Notes.Add(note)
    Next

    'add material notes to asphalt
    asphaltMN.MacroNotes.Add(materialnotesMN)

    '==================================================

    Dim hailMN As New MasterMacroNote
    hailMN.Name = "Hail"

    ' Drops the 14 material entries so the Hail group starts from an empty dictionary.
    dic.Clear()

    dic.Add("Drip Edge", "This is a photo of hail damage to the drip edge")
    dic.Add("Headwall Flashing", "This is a photo of the head wall flashing that has been damaged by hail")
    dic.Add("Open Valley", "This is a photo of hail damage to an open valley")
    dic.Add("Ridge / Hip Cap", "This is a photo of hail damage to the ridge/hip cap shingles")
    dic.Add("Ridge Vent", "This is a photo of hail damage to the metal ridge vent")
    dic.Add("Shingle", "This is a photo of hail damage to the roof shingles")
    dic.Add("Skylight", "This is a photo of a skylight damaged by hail")
    dic.Add("Valley Metal Eve Termination", "This is a photo of hail damage to the area of valley metal exposed at the eave of the roof")
    dic.Add("Rolled Roofing", "This is a photo of hail damage to the rolled roofing")
    dic.Add("Modified Bitumen", "This is a photo of hail damage to the modified bitumen")

    For Each key In dic.Keys
      Dim note As New MacroNote
      note.NoteName = key
      note.Description = dic(key)
      hailMN.Notes.Add(note)
    Next

    'add hail to asphalt
    asphaltMN.MacroNotes.Add(hailMN)

    '===============================================

    'add to roof and append to settings
    roofMN.MacroNotes.Add(asphaltMN)
    ' Appends rather than replaces, so calling InitMacroNotes twice leaves two Roof trees in
    ' m_Settings.MacroNotes; m_Settings and its MacroNotes list must already exist.
    m_Settings.MacroNotes.Add(roofMN)
  End Sub

  ''' <summary>
  ''' Resets every default to off, zero or empty, fixes the log, project and output folders, seeds
  ''' the macro note tree and makes sure the output folder exists; m_Settings must already be
  ''' assigned, as LoadFromFile does before calling.
  ''' </summary>
  Public Sub InitializeSetting()
    m_Settings.DefaultImageSize = 0
    m_Settings.DefaultAutoRename = False
    m_Settings.DefaultAddImageSizetoFileName = False
    m_Settings.DefaultCreateZip = False
    m_Settings.DefaultCreatePDF = False
    ' Unlike the numeric image size, pictures per page is stored as the string "0".
    m_Settings.DefaultPicturesPerPagePDF = "0"
    m_Settings.DefaultAddFileNamestoPDF = False
    m_Settings.DefaultCompanyName = ""
    ' Logs go in a Logs subfolder of the per-user application data path that Windows Forms derives
    ' for this application.
    m_Settings.LogFilePath = IO.Path.Combine(Application.UserAppDataPath, "Logs")
    ' Projects default to a Projects folder beside the running executable, taken from the
    ' directory part of Application.ExecutablePath.
    m_Settings.DefaultFolder = IO.Path.Combine(Path.GetDirectoryName(Application.ExecutablePath), "Projects")
    ' Output defaults to a PicPal Output folder on the current user's desktop.
    m_Settings.DefaultOutputFolder = System.IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory), "PicPal Output")
    m_Settings.SplitterDistanceMacroNotes = 0
    m_Settings.IsProjectPanelHidden = False
    m_Settings.IsMaximized = False

    'init macronotes
    InitMacroNotes()

    ' Only the output folder is created here; the log and project folders are not.
    If (System.IO.Directory.Exists(m_Settings.DefaultOutputFolder) = False) Then
      System.IO.Directory.CreateDirectory(m_Settings.DefaultOutputFolder)
    End If

  End Sub

  ''' <summary>
  ''' Writes m_Settings through Settings.SaveToFile; any exception, including one from a null
  ''' m_Settings, is caught and discarded, so the caller cannot tell whether the file was written.
  ''' </summary>
  Public Sub SavetoFile(ByVal sPath As String)
    Try
      m_Settings.SaveToFile(sPath)
    Catch ex As System.Exception
    End Try
  End Sub

  ''' <summary>
  ''' Fills a new Settings object from sPath; when sPath is missing, defaults are set, written and
  ''' read straight back, so the first run produces a settings file.
  ''' </summary>
  Public Sub LoadFromFile(ByVal sPath As String)
    Try
      ' Assigned first so InitializeSetting and SavetoFile below have an object to work on; the
      ' earlier contents are lost even if loading then fails.
      m_Settings = New Settings

      If (System.IO.File.Exists(sPath) = False) Then
        InitializeSetting()
        ' Saving first means the load below reads the defaults just written instead of failing on
        ' a missing file.
        SavetoFile(sPath)
      End If

      ' Runs for both an existing and a freshly written file; an existing file skips
      ' InitializeSetting, so no built-in macro notes are added to it.
      Settings.LoadFromFile(sPath, m_Settings)

    Catch ex As System.Exception
    End Try
  End Sub

  ''' <summary>
  ''' Orders RecentProjects in place, most recently accessed first.
  ''' </summary>
  Public Sub SortProjects()
    'sort
    m_Settings.RecentProjects.Sort(AddressOf Comparison)
  End Sub

  ''' <summary>
  ''' Compares y against x rather than x against y, which reverses the order: for x at 10:00 and y
  ''' at 12:00 it returns a positive value, so y sorts before x. Shared, so AddressOf needs no
  ''' instance.
  ''' </summary>
  Public Shared Function Comparison(ByVal x As ProjectLink, ByVal y As ProjectLink) As Integer
    Return y.lastaccessTime.CompareTo(x.lastaccessTime)
  End Function

End Class

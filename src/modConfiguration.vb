' Saves and restores the program's plot settings as an XML document with one child section per
' settings group under the root. CreateXmlFile builds the tree in memory through one private
' Make…Item function per group, each copying fields from module-level state declared elsewhere
' into child elements. bLoadConfiguration loads the file named by sConfigurationFile, finds each
' section by name and writes the values back into that same state through GetChildValue. The two
' halves are linked only by element names, so both must spell each name identically; order in the
' file does not matter to the reader.
Imports System.Xml

''' <summary>
''' Every value written or read here lives in module-level structures and fields such as Plot,
''' Filtering, Ranges and iIntervals that this module does not declare. Any field added to a
''' Make…Item function needs a matching GetChildValue line in bLoadConfiguration under the same
''' section and element name, or it will be saved but never restored.
''' </summary>
Module modConfiguration
  ''' <summary>
  ''' Builds the whole settings tree in memory and returns it without saving it, so the caller
  ''' decides where and when to write it. Sections are appended to the root in call order, but the
  ''' loader looks each one up by name, so reordering these calls changes only the file's layout,
  ''' not what is restored.
  ''' </summary>
  Public Function CreateXmlFile() As XmlDocument
    ' The clock is read once, so the stamp reflects when building began rather than when the file
    ' is written.
    Dim actual_time As Date = Date.Now
    ' A new, empty document is created on each call, so nothing from an earlier save carries over.
    Dim xml_document As New XmlDocument
    ' XmlDocument keeps whitespace nodes in its output only when this flag is true, and the many
    ' AddXmlNewLine calls in this module are interleaved with the elements purely for layout;
    ' without the flag the saved file's layout would not follow those calls.
    xml_document.PreserveWhitespace = True
    ' Add the XML declaration.
    modXMLStuff.AddXmlDeclaration(xml_document, "1.0", Nothing, Nothing)

    ' Passing the document itself rather than an element as the parent places whatever these calls
    ' add at document level, between the declaration and the root element; the number passed is 0
    ' at this depth.
    AddXmlNewLine(xml_document, xml_document, 0)
    ' Repeated at the same document level; these three calls affect only the file's appearance,
    ' since the loader reads nothing outside the root element.
    AddXmlNewLine(xml_document, xml_document, 0)
    AddXmlNewLine(xml_document, xml_document, 0)

    ' Add the root node.
    Dim root_node As XmlElement = AddXmlElement(xml_document, xml_document, "WindRosePRO")
    ' Create the date
    AddXmlAttribute(xml_document, root_node, "Date", actual_time.ToString())
    ' Plot options
    MakePlotItem(xml_document, root_node)
    ' Value filtering options
    MakeValueFilteringItem(xml_document, root_node)
    ' Date and time filtering options
    MakeDateTimeFilteringItem(xml_document, root_node)

    ' Add a child of root. Scale
    MakeScalesItem(xml_document, root_node)

    ' Add a child of root. Title Options
    MakeTitleItem(xml_document, root_node)
    ' Add a child of root. SubTitle Options
    MakeSubTitleItem(xml_document, root_node)

    'Notes
    MakeNotesItem(xml_document, root_node)

    ' Logo
    MakeLogoItem(xml_document, root_node)

    ' Add a child of root. Circles
    MakeCirclesItem(xml_document, root_node)

    'Calms
    MakeCalmsItem(xml_document, root_node)

    'Inner circle
    MakeInnerCircleItem(xml_document, root_node)

    ' Add a child of root. Legend
    MakeLegendItem(xml_document, root_node)

    'Runways
    MakeRunwaysItem(xml_document, root_node)

    'WindPower
    MakeWindPowerItem(xml_document, root_node)

    ' Up to 10 intervals
    MakeIntervalsItem(xml_document, root_node)

    ' Writes one Interval_n section per configured interval, numbered from 1. With iIntervals = 3
    ' this produces Interval_1, Interval_2 and Interval_3, filled from Ranges(0), Ranges(1) and
    ' Ranges(2); with iIntervals = 0 the loop body never runs and only the Intervals section
    ' carries the count. The loader reads the count first and then looks up exactly that many
    ' Interval_n sections.
    For i = 1 To iIntervals
      ' Relies on Ranges holding at least iIntervals entries; a larger count than Ranges can hold
      ' would fail on the array access inside the call.
      MakeSingleIntervalItem(xml_document, root_node, i)
    Next

    ' Other options
    MakeOtherItem(xml_document, root_node)

    ' KML
    MakeKMLItem(xml_document, root_node)

    ' SHP
    MakeSHPItem(xml_document, root_node)

    ' Batch
    MakeBatchItem(xml_document, root_node)

    ' Sand movement
    MakeSandMovementItem(xml_document, root_node)

    ' Separation distance
    MakeSeparationDistanceItem(xml_document, root_node)

    ' Called on the root with 0, the outermost depth, after the last section, so the root's
    ' closing tag follows the final section in the layout.
    AddXmlNewLine(xml_document, root_node, 0)

    ' Return the result.
    Return xml_document
  End Function
  ''' <summary>
  ''' Writes the interval count together with the plot background colour and the wind-rose outline
  ''' settings, all under one Intervals section. Like every Make…Item function it follows one
  ''' pattern: an AddXmlNewLine on the parent with 4 before the section, an AddXmlNewLine with 8
  ''' before each child element, and a final one with 4 inside the section before its closing tag.
  ''' The element it returns is not used by CreateXmlFile.
  ''' </summary>
  Private Function MakeIntervalsItem(ByVal xml_document As XmlDocument, ByVal parent_node As XmlNode) As XmlElement
    AddXmlNewLine(xml_document, parent_node, 4)
    Dim this_node As XmlElement = AddXmlElement(xml_document, parent_node, "Intervals")
    AddXmlNewLine(xml_document, this_node, 8)
    ' The loader reads this Number first and uses it to size Ranges and to decide how many
    ' Interval_n sections to fetch, so it must equal the count of Interval_n sections that
    ' CreateXmlFile writes.
    AddXmlElement(xml_document, this_node, "Number").InnerText = CStr(iIntervals)
    AddXmlNewLine(xml_document, this_node, 8)
    ' A Boolean assigned to InnerText becomes the text True or False through VB's implicit
    ' conversion, which matches the only text GetChildValue's boo branch accepts as true when the
    ' file is read back.
    AddXmlElement(xml_document, this_node, "GreaterEqual").InnerText = bGE
    AddXmlNewLine(xml_document, this_node, 8)
    ' The background colour is stored inside the Intervals section even though it belongs to the
    ' plot; the loader reads it from Intervals too, as int values narrowed to Byte, so moving it
    ' to another section needs the same change on both sides.
    AddXmlElement(xml_document, this_node, "PlotBackgroundColor.R").InnerText = PlotBackgroundColor.R
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "PlotBackgroundColor.G").InnerText = PlotBackgroundColor.G
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "PlotBackgroundColor.B").InnerText = PlotBackgroundColor.B
    AddXmlNewLine(xml_document, this_node, 8)
    ' Outline flag, width and colour are read back from this same section; a missing width falls
    ' back to 1 and a missing colour to 0, 0, 0.
    AddXmlElement(xml_document, this_node, "OutlineWindRose").InnerText = WindRoseOutline.bOutline
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "OutlineWindRoseWidth").InnerText = WindRoseOutline.iWidth
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "OutlineWindRoseColor.R").InnerText = WindRoseOutline.OutlineColor.R
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "OutlineWindRoseColor.G").InnerText = WindRoseOutline.OutlineColor.G
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "OutlineWindRoseColor.B").InnerText = WindRoseOutline.OutlineColor.B
    ' Uses 4, the section's own depth, so that the closing tag of Intervals lines up with its
    ' opening tag rather than with its children.
    AddXmlNewLine(xml_document, this_node, 4)
    Return this_node
  End Function
  ''' <summary>
  ''' Writes one interval's bounds, fill colour and caption. The argument is 1-based while Ranges is
  ''' 0-based, so the section name uses the argument directly and the data comes from the entry one
  ''' below it: a call with 3 writes Interval_3 from Ranges(2). The loader applies the same offset
  ''' in reverse, reading Interval_(i + 1) into Ranges(i).
  ''' </summary>
  Private Function MakeSingleIntervalItem(ByVal xml_document As XmlDocument, ByVal parent_node As XmlNode, ByVal iL As Integer) As XmlElement
    AddXmlNewLine(xml_document, parent_node, 4)
    Dim this_node As XmlElement = AddXmlElement(xml_document, parent_node, "Interval_" + iL.ToString())
    AddXmlNewLine(xml_document, this_node, 8)
    ' Single.ToString formats with the current culture and the loader's CDbl also parses with the
    ' current culture, so a value such as 2.5 is written as 2,5 under a comma-decimal culture and
    ' only reads back correctly under a culture that uses the same separator.
    AddXmlElement(xml_document, this_node, "InitialValue").InnerText = Ranges(iL - 1).InitialValue.ToString()
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "FinalValue").InnerText = Ranges(iL - 1).FinalValue.ToString()
    AddXmlNewLine(xml_document, this_node, 8)
    ' Written with an explicit ToString here, while the other Make functions rely on implicit
    ' conversion; both produce the same plain decimal text for a colour component.
    AddXmlElement(xml_document, this_node, "FillColor.R").InnerText = Ranges(iL - 1).FillColor.R.ToString()
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "FillColor.G").InnerText = Ranges(iL - 1).FillColor.G.ToString()
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "FillColor.B").InnerText = Ranges(iL - 1).FillColor.B.ToString()
    AddXmlNewLine(xml_document, this_node, 8)
    ' The caption is stored as element text; the DOM escapes characters such as < and & when it
    ' writes the file, and the loader gets the original text back through InnerText.
    AddXmlElement(xml_document, this_node, "Caption").InnerText = Ranges(iL - 1).Caption
    AddXmlNewLine(xml_document, this_node, 4)
    Return this_node
  End Function
  ''' <summary>
  ''' Writes the main title's visibility, text, colours, font flags, font size, font name and
  ''' position from TitoloPlot, one element per field, each named with a Title prefix so the names
  ''' stay unique across sections.
  ''' </summary>
  Private Function MakeTitleItem(ByVal xml_document As XmlDocument, ByVal parent_node As XmlNode) As XmlElement
    AddXmlNewLine(xml_document, parent_node, 4)
    Dim this_node As XmlElement = AddXmlElement(xml_document, parent_node, "Title")
    AddXmlNewLine(xml_document, this_node, 8)
    ' Stored as True or False text, which the loader turns back into a Boolean, defaulting to
    ' False when the element is missing.
    AddXmlElement(xml_document, this_node, "TitleShow").InnerText = TitoloPlot.bShow
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "TitleCaption").InnerText = TitoloPlot.Caption
    AddXmlNewLine(xml_document, this_node, 8)
    ' Each colour is split into three separate elements for its R, G and B components; the loader
    ' reads each one as a byte, so every component must be a whole number from 0 to 255.
    AddXmlElement(xml_document, this_node, "TitleForeColor.R").InnerText = TitoloPlot.ForeColor.R
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "TitleForeColor.G").InnerText = TitoloPlot.ForeColor.G
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "TitleForeColor.B").InnerText = TitoloPlot.ForeColor.B
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "TitleBackColor.R").InnerText = TitoloPlot.BackColor.R
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "TitleBackColor.G").InnerText = TitoloPlot.BackColor.G
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "TitleBackColor.B").InnerText = TitoloPlot.BackColor.B
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "TitleBold").InnerText = TitoloPlot.bFontBold
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "TitleItalics").InnerText = TitoloPlot.bFontItalic
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "TitleUnderlined").InnerText = TitoloPlot.bFontUnderlined
    AddXmlNewLine(xml_document, this_node, 8)
    ' The loader reads this as a byte, so only sizes from 0 to 255 survive a round trip; a stored
    ' 300 fails CByte and the title size comes back as the default 40.
    AddXmlElement(xml_document, this_node, "TitleFontSize").InnerText = TitoloPlot.iFontSize
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "TitleFontName").InnerText = TitoloPlot.sFontName
    AddXmlNewLine(xml_document, this_node, 8)
    ' The position is stored as written and read back as a Single, defaulting to 100 for X and 400
    ' for Y when absent.
    AddXmlElement(xml_document, this_node, "TitleX").InnerText = TitoloPlot.x
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "TitleY").InnerText = TitoloPlot.y
    AddXmlNewLine(xml_document, this_node, 4)
    Return this_node
  End Function
  ''' <summary>
  ''' Mirrors MakeTitleItem field for field with a SubTitle prefix and values from SubTitlePlot; on
  ''' load the only differing defaults are a font size of 30 and a Y of 450.
  ''' </summary>
  Private Function MakeSubTitleItem(ByVal xml_document As XmlDocument, ByVal parent_node As XmlNode) As XmlElement
    AddXmlNewLine(xml_document, parent_node, 4)
    Dim this_node As XmlElement = AddXmlElement(xml_document, parent_node, "SubTitle")
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "SubTitleShow").InnerText = SubTitlePlot.bShow
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "SubTitleCaption").InnerText = SubTitlePlot.Caption
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "SubTitleForeColor.R").InnerText = SubTitlePlot.ForeColor.R
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "SubTitleForeColor.G").InnerText = SubTitlePlot.ForeColor.G
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "SubTitleForeColor.B").InnerText = SubTitlePlot.ForeColor.B
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "SubTitleBackColor.R").InnerText = SubTitlePlot.BackColor.R
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "SubTitleBackColor.G").InnerText = SubTitlePlot.BackColor.G
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "SubTitleBackColor.B").InnerText = SubTitlePlot.BackColor.B
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "SubTitleBold").InnerText = SubTitlePlot.bFontBold
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "SubTitleItalics").InnerText = SubTitlePlot.bFontItalic
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "SubTitleUnderlined").InnerText = SubTitlePlot.bFontUnderlined
    AddXmlNewLine(xml_document, this_node, 8)
    ' Read back as a byte like the title size, so the same 0 to 255 limit applies, with 30 as the
    ' fallback.
    AddXmlElement(xml_document, this_node, "SubTitleFontSize").InnerText = SubTitlePlot.iFontSize
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "SubTitleFontName").InnerText = SubTitlePlot.sFontName
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "SubTitleX").InnerText = SubTitlePlot.x
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "SubTitleY").InnerText = SubTitlePlot.y
    AddXmlNewLine(xml_document, this_node, 4)
    Return this_node
  End Function
  ''' <summary>
  ''' Writes the annotation block from NotesPlot: for each note kind, calms, prevailing direction,
  ''' average, maximum, total data and valid data, a show flag and a text, plus a decimal count for
  ''' the numeric ones and a percentage flag for calms and valid data, followed by shared colours,
  ''' font and position.
  ''' </summary>
  Private Function MakeNotesItem(ByVal xml_document As XmlDocument, ByVal parent_node As XmlNode) As XmlElement
    AddXmlNewLine(xml_document, parent_node, 4)
    Dim this_node As XmlElement = AddXmlElement(xml_document, parent_node, "Notes")
    AddXmlNewLine(xml_document, this_node, 8)
    ' NotesPlot.Calms here is the note about calms and is separate from the Calms structure that
    ' MakeCalmsItem saves.
    AddXmlElement(xml_document, this_node, "ShowCalms").InnerText = NotesPlot.Calms.bShow
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "TextCalms").InnerText = NotesPlot.Calms.sText
    AddXmlNewLine(xml_document, this_node, 8)
    ' When this element is missing on load the percentage flag comes back True, unlike the show
    ' flags next to it, which come back False.
    AddXmlElement(xml_document, this_node, "ShowCalmsPercentage").InnerText = NotesPlot.Calms.bPercent
    AddXmlNewLine(xml_document, this_node, 8)
    ' Decimal counts are read as bytes, so a count from 0 to 255 round-trips and a missing or
    ' unreadable one falls back to 1.
    AddXmlElement(xml_document, this_node, "CalmsDecimals").InnerText = NotesPlot.Calms.iDecimals
    AddXmlNewLine(xml_document, this_node, 8)
    ' The prevailing-direction note has only a flag and a text; no decimal count is written for it
    ' and none is read.
    AddXmlElement(xml_document, this_node, "ShowPrevailingDirection").InnerText = NotesPlot.PrevailingDirection.bShow
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "TextPrevailingDirection").InnerText = NotesPlot.PrevailingDirection.sText
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "ShowAverageValue").InnerText = NotesPlot.AverageValue.bShow
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "TextAverageValue").InnerText = NotesPlot.AverageValue.sText
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "AverageDecimals").InnerText = NotesPlot.AverageValue.iDecimals
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "ShowMaximumValue").InnerText = NotesPlot.MaximumValue.bShow
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "TextMaximumValue").InnerText = NotesPlot.MaximumValue.sText
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "MaximumDecimals").InnerText = NotesPlot.MaximumValue.iDecimals
    AddXmlNewLine(xml_document, this_node, 8)
    ' The total-data note has no decimal count or percentage flag, unlike the valid-data note
    ' written just below it.
    AddXmlElement(xml_document, this_node, "ShowTotalData").InnerText = NotesPlot.TotalData.bShow
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "TextTotalData").InnerText = NotesPlot.TotalData.sText
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "ShowValidData").InnerText = NotesPlot.ValidData.bShow
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "TextValidData").InnerText = NotesPlot.ValidData.sText
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "ShowValidDataPercentage").InnerText = NotesPlot.ValidData.bPercent
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "ValidDecimals").InnerText = NotesPlot.ValidData.iDecimals
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "NotesForeColor.R").InnerText = NotesPlot.ForeColor.R
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "NotesForeColor.G").InnerText = NotesPlot.ForeColor.G
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "NotesForeColor.B").InnerText = NotesPlot.ForeColor.B
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "NotesBackColor.R").InnerText = NotesPlot.BackColor.R
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "NotesBackColor.G").InnerText = NotesPlot.BackColor.G
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "NotesBackColor.B").InnerText = NotesPlot.BackColor.B
    AddXmlNewLine(xml_document, this_node, 8)
    ' Unlike the title sizes, a missing or unreadable notes font size loads as 0 rather than a
    ' typical point size.
    AddXmlElement(xml_document, this_node, "NotesFontSize").InnerText = NotesPlot.iFontSize
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "NotesFontName").InnerText = NotesPlot.sFontName
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "NotesX").InnerText = NotesPlot.x
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "NotesY").InnerText = NotesPlot.y
    AddXmlNewLine(xml_document, this_node, 4)
    Return this_node
  End Function
  ''' <summary>
  ''' Writes whether a logo is used, its file path and its position from Logo.
  ''' </summary>
  Private Function MakeLogoItem(ByVal xml_document As XmlDocument, ByVal parent_node As XmlNode) As XmlElement
    AddXmlNewLine(xml_document, parent_node, 4)
    Dim this_node As XmlElement = AddXmlElement(xml_document, parent_node, "Logo")
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "LogoUse").InnerText = Logo.bUse
    AddXmlNewLine(xml_document, this_node, 8)
    ' The path is stored as plain text with no check that the file exists; an absent element loads
    ' as an empty string.
    AddXmlElement(xml_document, this_node, "LogoFile").InnerText = Logo.sFile
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "LogoX").InnerText = Logo.x
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "LogoY").InnerText = Logo.y
    AddXmlNewLine(xml_document, this_node, 4)
    Return this_node
  End Function
  ''' <summary>
  ''' Writes the calm handling settings from Calms: whether calms are used, whether a circle is
  ''' drawn for them, the threshold value and one colour.
  ''' </summary>
  Private Function MakeCalmsItem(ByVal xml_document As XmlDocument, ByVal parent_node As XmlNode) As XmlElement
    AddXmlNewLine(xml_document, parent_node, 4)
    Dim this_node As XmlElement = AddXmlElement(xml_document, parent_node, "Calms")
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "CalmsUse").InnerText = Calms.bUse
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "CalmsCircle").InnerText = Calms.bCircle
    AddXmlNewLine(xml_document, this_node, 8)
    ' The field Calms.rThreshols is saved under the element name CalmsThresholds, and the loader
    ' reads it by that element name, so the two spellings must stay paired.
    AddXmlElement(xml_document, this_node, "CalmsThresholds").InnerText = Calms.rThreshols
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "CalmsColor.R").InnerText = Calms.Color.R
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "CalmsColor.G").InnerText = Calms.Color.G
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "CalmsColor.B").InnerText = Calms.Color.B
    AddXmlNewLine(xml_document, this_node, 4)
    Return this_node
  End Function
  ''' <summary>
  ''' Writes the inner circle flag, radius percentage and border and fill colours from InnerCircle.
  ''' Border is written before fill while the loader reads fill first; because lookup is by name,
  ''' the order makes no difference.
  ''' </summary>
  Private Function MakeInnerCircleItem(ByVal xml_document As XmlDocument, ByVal parent_node As XmlNode) As XmlElement
    AddXmlNewLine(xml_document, parent_node, 4)
    Dim this_node As XmlElement = AddXmlElement(xml_document, parent_node, "InnerCircle")
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "InnerCircleDraw").InnerText = InnerCircle.bDraw
    AddXmlNewLine(xml_document, this_node, 8)
    ' A missing radius percentage loads as 5.
    AddXmlElement(xml_document, this_node, "InnerCirclePercentRadius").InnerText = InnerCircle.rPercentRadius
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "InnerCircleBorderColor.R").InnerText = InnerCircle.BorderColor.R
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "InnerCircleBorderColor.G").InnerText = InnerCircle.BorderColor.G
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "InnerCircleBorderColor.B").InnerText = InnerCircle.BorderColor.B
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "InnerCircleFillColor.R").InnerText = InnerCircle.FillColor.R
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "InnerCircleFillColor.G").InnerText = InnerCircle.FillColor.G
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "InnerCircleFillColor.B").InnerText = InnerCircle.FillColor.B
    AddXmlNewLine(xml_document, this_node, 4)

    Return this_node
  End Function
  ''' <summary>
  ''' Writes every legend setting from LegendaPlot: visibility, automatic mode, font flags, name and
  ''' size, two decimal counts, title, background, label colours, colours and captions for the
  ''' minimum, average, maximum and percentile entries, and the position. It is the longest section,
  ''' and its colours are again split into R, G and B elements.
  ''' </summary>
  Private Function MakeLegendItem(ByVal xml_document As XmlDocument, ByVal parent_node As XmlNode) As XmlElement
    AddXmlNewLine(xml_document, parent_node, 4)
    Dim this_node As XmlElement = AddXmlElement(xml_document, parent_node, "Legend")
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "LegendShow").InnerText = LegendaPlot.bShow
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "LegendAutomatic").InnerText = LegendaPlot.bAutomatic
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "LegendFontBold").InnerText = LegendaPlot.bFontBold
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "LegendFontItalics").InnerText = LegendaPlot.bFontItalic
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "LegendFontName").InnerText = LegendaPlot.sFontName
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "LegendSingleColorLabels").InnerText = LegendaPlot.bSingleColorLabels
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "LegendFontSize").InnerText = LegendaPlot.iFontSize
    AddXmlNewLine(xml_document, this_node, 8)
    ' LegendDecimalDigits comes from iNumDecimali, while LegendPercentageDecimals further down
    ' comes from iDecimals; they are two separate settings and are read back separately.
    AddXmlElement(xml_document, this_node, "LegendDecimalDigits").InnerText = LegendaPlot.iNumDecimali
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "LegendTitleColor.R").InnerText = LegendaPlot.lColoreTitolo.R
    AddXmlNewLine(xml_document, this_node, 8)
    ' XML element names are case-sensitive, so LegendTitleColor.g and LegendTitleColor.b are names
    ' distinct from .G and .B; the loader asks for these same lowercase spellings, and changing
    ' the case on only one side would make the value load as its default.
    AddXmlElement(xml_document, this_node, "LegendTitleColor.g").InnerText = LegendaPlot.lColoreTitolo.G
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "LegendTitleColor.b").InnerText = LegendaPlot.lColoreTitolo.B
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "LegendBackGroundColor.R").InnerText = LegendaPlot.BackColor.R
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "LegendBackGroundColor.G").InnerText = LegendaPlot.BackColor.G
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "LegendBackGroundColor.B").InnerText = LegendaPlot.BackColor.B
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "LegendLabelsColor.R").InnerText = LegendaPlot.lLabelsColor.R
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "LegendLabelsColor.G").InnerText = LegendaPlot.lLabelsColor.G
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "LegendLabelsColor.B").InnerText = LegendaPlot.lLabelsColor.B
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "LegendAverageColor.R").InnerText = LegendaPlot.AveColor.R
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "LegendAverageColor.G").InnerText = LegendaPlot.AveColor.G
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "LegendAverageColor.B").InnerText = LegendaPlot.AveColor.B
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "LegendMinimumColor.R").InnerText = LegendaPlot.MinColor.R
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "LegendMinimumColor.G").InnerText = LegendaPlot.MinColor.G
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "LegendMinimumColor.B").InnerText = LegendaPlot.MinColor.B
    AddXmlNewLine(xml_document, this_node, 8)

    AddXmlElement(xml_document, this_node, "LegendMaximumColor.R").InnerText = LegendaPlot.MaxColor.R
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "LegendMaximumColor.G").InnerText = LegendaPlot.MaxColor.G
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "LegendMaximumColor.B").InnerText = LegendaPlot.MaxColor.B
    AddXmlNewLine(xml_document, this_node, 8)
    ' The legend title text comes from sTitolo and is read back into the same field.
    AddXmlElement(xml_document, this_node, "LegendTitle").InnerText = LegendaPlot.sTitolo
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "LegendShowPercentages").InnerText = LegendaPlot.bShowPercentages
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "LegendPercentageDecimals").InnerText = LegendaPlot.iDecimals
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "LegendMinimumCaption").InnerText = LegendaPlot.MinCaption
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "LegendAverageCaption").InnerText = LegendaPlot.AveCaption
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "LegendMaximumCaption").InnerText = LegendaPlot.MaxCaption
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "LegendPercentileCaption").InnerText = LegendaPlot.PctCaption
    AddXmlNewLine(xml_document, this_node, 8)
    ' Lowercase r here as well, again matched exactly by the loader's lookup.
    AddXmlElement(xml_document, this_node, "LegendPercentileColor.r").InnerText = LegendaPlot.PctColor.R
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "LegendPercentileColor.G").InnerText = LegendaPlot.PctColor.G
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "LegendPercentileColor.B").InnerText = LegendaPlot.PctColor.B
    AddXmlNewLine(xml_document, this_node, 8)
    ' The legend position loads with defaults of 400 for X and 100 for Y when absent.
    AddXmlElement(xml_document, this_node, "LegendX").InnerText = LegendaPlot.X
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "LegendY").InnerText = LegendaPlot.Y
    AddXmlNewLine(xml_document, this_node, 4)
    Return this_node
  End Function
  ''' <summary>
  ''' Writes the plot type and drawing options from Plot; this is the first section CreateXmlFile
  ''' adds under the root and the first one bLoadConfiguration reads.
  ''' </summary>
  Private Function MakePlotItem(ByVal xml_document As XmlDocument, ByVal parent_node As XmlNode) As XmlElement
    AddXmlNewLine(xml_document, parent_node, 4)
    Dim this_node As XmlElement = AddXmlElement(xml_document, parent_node, "Plot")
    AddXmlNewLine(xml_document, this_node, 8)
    ' The loader parses PlotType as a byte and then converts it to Ptype, so the stored text must
    ' be a whole number from 0 to 255; anything else loads as the enum value 0.
    AddXmlElement(xml_document, this_node, "PlotType").InnerText = Plot.Type
    AddXmlNewLine(xml_document, this_node, 8)
    ' Read back as an int and then narrowed to Short, so a stored value above 32767 passes
    ' GetChildValue but overflows in the loader's conversion and aborts the whole load.
    AddXmlElement(xml_document, this_node, "PlotDirections").InnerText = Plot.iDirections
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "PlotNoSpaces").InnerText = Plot.bNoSpaces
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "PlotPointSizeFixed").InnerText = Plot.bFixedSize
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "PlotPointSize").InnerText = Plot.iPointSize
    AddXmlNewLine(xml_document, this_node, 8)
    ' The point scale loads as a Single with a default of 0.1.
    AddXmlElement(xml_document, this_node, "PlotPointScale").InnerText = Plot.rScale
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "PlotPointFill").InnerText = Plot.bFillPoint
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "PlotMin").InnerText = Plot.bMin
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "PlotMean").InnerText = Plot.bMean
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "PlotMax").InnerText = Plot.bMax
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "PlotPercentile").InnerText = Plot.bPercentile
    AddXmlNewLine(xml_document, this_node, 8)
    ' The percentile value loads with a default of 50.
    AddXmlElement(xml_document, this_node, "PercentileValue").InnerText = Plot.rPercentileValue
    AddXmlNewLine(xml_document, this_node, 4)
    Return this_node
  End Function
  ''' <summary>
  ''' Writes the two scale values and the two scale flags from Scales; on load both scale values
  ''' default to 100, the percent flag to True and the fixed-size flag to False.
  ''' </summary>
  Private Function MakeScalesItem(ByVal xml_document As XmlDocument, ByVal parent_node As XmlNode) As XmlElement
    AddXmlNewLine(xml_document, parent_node, 4)
    Dim this_node As XmlElement = AddXmlElement(xml_document, parent_node, "Scale")
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "ScaleWindRose").InnerText = Scales.rWR
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "ScaleOtherPlots").InnerText = Scales.rData
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "ScalePercent").InnerText = Scales.bScalePercent
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "ScaleFixedSize").InnerText = Scales.bFixedSize
    AddXmlNewLine(xml_document, this_node, 4)
    Return this_node
  End Function
  ''' <summary>
  ''' Writes the reference circle settings from Circles: drawing flags, line width and dash pattern,
  ''' colour, the number and spacing of percentage circles and their labels, the cardinal labels
  ''' with their font and colour, and the separate direction-line settings.
  ''' </summary>
  Private Function MakeCirclesItem(ByVal xml_document As XmlDocument, ByVal parent_node As XmlNode) As XmlElement
    AddXmlNewLine(xml_document, parent_node, 4)
    Dim this_node As XmlElement = AddXmlElement(xml_document, parent_node, "Circles")
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "CirclesDraw").InnerText = Circles.bDraw
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "CirclesDrawAboveAll").InnerText = Circles.bDrawAboveAll
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "CirclesWidth").InnerText = Circles.iWidth
    AddXmlNewLine(xml_document, this_node, 8)
    ' The line style is saved as free text; on load a missing style becomes Solid.
    AddXmlElement(xml_document, this_node, "CirclesStyle").InnerText = Circles.sStyle
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "CirclesDashLength").InnerText = Circles.iDashLength
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "CirclesSpaceLength").InnerText = Circles.iSpaceLength
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "CirclesFixedNumber").InnerText = Circles.bFixedNumber
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "CirclesColor.R").InnerText = Circles.CirclesColor.R
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "CirclesColor.G").InnerText = Circles.CirclesColor.G
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "CirclesColor.B").InnerText = Circles.CirclesColor.B
    AddXmlNewLine(xml_document, this_node, 8)
    ' Read back as a byte and widened to Int16, so only 0 to 255 survives, with 3 as the default.
    AddXmlElement(xml_document, this_node, "CirclesPercent").InnerText = Circles.iPercentCircles
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "CirclesDelta").InnerText = Circles.rDeltaPercent
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "CirclesPercentLabelsAngle").InnerText = Circles.rLabelsAngle
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "CirclesPercentageSize").InnerText = Circles.iPercentageSize
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "CirclesDrawCardinals").InnerText = Circles.bDrawCardinals
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "CirclesCardinalsSize").InnerText = Circles.iCardinalSize
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "CirclesCardinalsBold").InnerText = Circles.bCardinalBold
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "CirclesCardinalColor.R").InnerText = Circles.CardinalColor.R
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "CirclesCardinalColor.G").InnerText = Circles.CardinalColor.G
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "CirclesCardinalColor.B").InnerText = Circles.CardinalColor.B
    ' Writes one CirclesCardinalLabels_i element per cardinal point, numbered from 0. Both this
    ' loop and the loader's loop take their bound from Circles.iCardinalPoints, so a file saved
    ' with one count and loaded with another either leaves labels unread or fills the extra ones
    ' with empty strings. The Byte loop variable limits the index to 255.
    For i As Byte = 0 To Circles.iCardinalPoints - 1
      AddXmlNewLine(xml_document, this_node, 8)
      AddXmlElement(xml_document, this_node, "CirclesCardinalLabels_" + i.ToString()).InnerText = Circles.sCardinalLabels(i)
    Next
    AddXmlNewLine(xml_document, this_node, 8)
    ' The direction-line settings use their own width, style, dash pattern and colour, independent
    ' of the circle settings above.
    AddXmlElement(xml_document, this_node, "CirclesLineDraw").InnerText = Circles.bDrawLines
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "CirclesLineWidth").InnerText = Circles.iLineWidth
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "CirclesLineStyle").InnerText = Circles.sLineStyle
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "CirclesLineDashLength").InnerText = Circles.iLineDashLength
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "CirclesLineSpaceLength").InnerText = Circles.iLineSpaceLength
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "CirclesLineColor.R").InnerText = Circles.LineColor.R
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "CirclesLineColor.G").InnerText = Circles.LineColor.G
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "CirclesLineColor.B").InnerText = Circles.LineColor.B
    AddXmlNewLine(xml_document, this_node, 4)
    Return this_node
  End Function
  ''' <summary>
  ''' Writes the runway settings from CrossWind under element names that start with Runways; the
  ''' field names and the element names differ, so renaming one does not rename the other.
  ''' </summary>
  Private Function MakeRunwaysItem(ByVal xml_document As XmlDocument, ByVal parent_node As XmlNode) As XmlElement
    AddXmlNewLine(xml_document, parent_node, 4)
    Dim this_node As XmlElement = AddXmlElement(xml_document, parent_node, "Runways")
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "RunwaysUse").InnerText = CrossWind.bUse
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "RunwaysSingle").InnerText = CrossWind.bSingleRunway
    AddXmlNewLine(xml_document, this_node, 8)
    ' The crosswind component, orientation and orientation step load as Doubles defaulting to 0;
    ' the gust factor defaults to 1.5.
    AddXmlElement(xml_document, this_node, "RunwaysDesignCrosswindComponent").InnerText = CrossWind.dDCC
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "RunwaysOrientation").InnerText = CrossWind.dRO
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "RunwaysOrientationStep").InnerText = CrossWind.dROS
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "RunwaysGustFactor").InnerText = CrossWind.dGustFactor
    AddXmlNewLine(xml_document, this_node, 4)
    Return this_node
  End Function
  ''' <summary>
  ''' Writes three filters, on direction, on the data value and on a third variable, each as an
  ''' above flag with its limit and a below flag with its limit, all from Filtering. On load every
  ''' flag defaults to False and every limit to 0, so a missing section disables all value
  ''' filtering.
  ''' </summary>
  Private Function MakeValueFilteringItem(ByVal xml_document As XmlDocument, ByVal parent_node As XmlNode) As XmlElement
    AddXmlNewLine(xml_document, parent_node, 4)
    Dim this_node As XmlElement = AddXmlElement(xml_document, parent_node, "ValueFiltering")
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "ValueFilteringDirectionAbove").InnerText = Filtering.bDirectionAbove
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "ValueFilteringDirectionAboveValue").InnerText = Filtering.rDirectionAbove
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "ValueFilteringDirectionBelow").InnerText = Filtering.bDirectionBelow
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "ValueFilteringDirectionBelowValue").InnerText = Filtering.rDirectionBelow
    AddXmlNewLine(xml_document, this_node, 8)

    ' Same flag-and-limit layout as the direction filter, applied to the data values.
    AddXmlElement(xml_document, this_node, "ValueFilteringDataAbove").InnerText = Filtering.bDataAbove
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "ValueFilteringDataAboveValue").InnerText = Filtering.rDataAbove
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "ValueFilteringDataBelow").InnerText = Filtering.bDataBelow
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "ValueFilteringDataBelowValue").InnerText = Filtering.rDataBelow
    AddXmlNewLine(xml_document, this_node, 8)

    ' Same flag-and-limit layout again for the third variable.
    AddXmlElement(xml_document, this_node, "ValueFilteringThirdVariableAbove").InnerText = Filtering.bThirdVariableAbove
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "ValueFilteringThirdVariableAboveValue").InnerText = Filtering.rThirdVariableAbove
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "ValueFilteringThirdVariableBelow").InnerText = Filtering.bThirdVariableBelow
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "ValueFilteringThirdVariableBelowValue").InnerText = Filtering.rThirdVariableBelow
    AddXmlNewLine(xml_document, this_node, 4)
    Return this_node
  End Function
  ''' <summary>
  ''' Writes the date and time filter from DateTimeFilter: four flags, latitude, longitude and time
  ''' zone, a year range, then fixed-length blocks of one flag per month, weekday and hour. The
  ''' loops write 12, 7 and 24 elements, numbered from 0, and the loader reads back exactly the same
  ''' counts, so the three arrays must have at least that many entries.
  ''' </summary>
  Private Function MakeDateTimeFilteringItem(ByVal xml_document As XmlDocument, ByVal parent_node As XmlNode) As XmlElement
    AddXmlNewLine(xml_document, parent_node, 4)
    Dim this_node As XmlElement = AddXmlElement(xml_document, parent_node, "DateTimeFiltering")
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "DateTimeFilteringApply").InnerText = DateTimeFilter.bApply
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "DateTimeFilteringDayNight").InnerText = DateTimeFilter.bDayNight
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "DateTimeFilteringDayHours").InnerText = DateTimeFilter.bDay
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "DateTimeFilteringHours0023").InnerText = DateTimeFilter.bTime0023
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "DateTimeFilteringLatitude").InnerText = DateTimeFilter.dLatitude
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "DateTimeFilteringLongitude").InnerText = DateTimeFilter.dLongitude
    AddXmlNewLine(xml_document, this_node, 8)
    ' This is the filter's own time zone; MakeOtherItem saves a separate one under OtherTimeZone.
    AddXmlElement(xml_document, this_node, "DateTimeFilteringTimeZone").InnerText = DateTimeFilter.dTimeZone
    AddXmlNewLine(xml_document, this_node, 8)
    ' The year range comes from a two-element array, with index 0 as the minimum and index 1 as
    ' the maximum; the loader also copies both into iYearMin and iYearMax.
    AddXmlElement(xml_document, this_node, "DateTimeFilteringYearMin").InnerText = DateTimeFilter.iYears(0)
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "DateTimeFilteringYearMax").InnerText = DateTimeFilter.iYears(1)
    ' Month flags are stored as DateTimeFilteringMonth_0 to DateTimeFilteringMonth_11, one per
    ' array slot, so index 0 is the first month.
    For i = 0 To 11
      AddXmlNewLine(xml_document, this_node, 8)
      AddXmlElement(xml_document, this_node, "DateTimeFilteringMonth_" + i.ToString()).InnerText = DateTimeFilter.bMonths(i)
    Next
    ' Seven weekday flags, DateTimeFilteringDay_0 to DateTimeFilteringDay_6.
    For i = 0 To 6
      AddXmlNewLine(xml_document, this_node, 8)
      AddXmlElement(xml_document, this_node, "DateTimeFilteringDay_" + i.ToString()).InnerText = DateTimeFilter.bDays(i)
    Next
    ' Twenty-four hour flags, DateTimeFilteringHour_0 to DateTimeFilteringHour_23.
    For i = 0 To 23
      AddXmlNewLine(xml_document, this_node, 8)
      AddXmlElement(xml_document, this_node, "DateTimeFilteringHour_" + i.ToString()).InnerText = DateTimeFilter.bHours(i)
    Next
    AddXmlNewLine(xml_document, this_node, 4)
    Return this_node
  End Function
  ''' <summary>
  ''' Writes the remaining options from Other: date and time output, summary and its file, Beaufort
  ''' output and its speed unit, rotation, erosion and material, autocorrelation and its length, and
  ''' a time zone.
  ''' </summary>
  Private Function MakeOtherItem(ByVal xml_document As XmlDocument, ByVal parent_node As XmlNode) As XmlElement
    AddXmlNewLine(xml_document, parent_node, 4)
    Dim this_node As XmlElement = AddXmlElement(xml_document, parent_node, "OtherOptions")
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "OtherOptionsAddDateTimeOutput").InnerText = Other.bAddDateTimeOutput
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "OtherOptionsSummary").InnerText = Other.bSummary
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "OtherOptionsBeaufort").InnerText = Other.bBeaufort
    AddXmlNewLine(xml_document, this_node, 8)
    ' The unit is an enum that the loader reads as an int and converts to WindSpeedUnits_enum, so
    ' the stored text must be its numeric value; a missing or unreadable value loads as 0.
    AddXmlElement(xml_document, this_node, "OtherOptionsBeaufortWindSpeedUnits").InnerText = Other.iBeaufortWindSpeedUnits
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "OtherOptionsSummaryFile").InnerText = Other.sFSummary
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "OtherOptionsRotation").InnerText = Other.Rotation
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "OtherOptionsErosion").InnerText = Other.bErosion
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "OtherOptionsMaterial").InnerText = Other.sMaterial
    AddXmlNewLine(xml_document, this_node, 8)
    ' Both the material text and its index are saved and restored independently; nothing here
    ' keeps them consistent with each other.
    AddXmlElement(xml_document, this_node, "OtherOptionsMaterialIndex").InnerText = Other.iMaterial
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "OtherOptionsCalculateAutocorrelation").InnerText = Other.bAutocorrelation
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "OtherOptionsAutocorrelationLength").InnerText = Other.iAutocorrelationLength
    AddXmlNewLine(xml_document, this_node, 8)
    ' Separate from DateTimeFilter.dTimeZone; each is saved and loaded on its own and defaults to
    ' 0 here versus 1 there.
    AddXmlElement(xml_document, this_node, "OtherTimeZone").InnerText = Other.rTimeZone
    AddXmlNewLine(xml_document, this_node, 4)
    Return this_node
  End Function
  ''' <summary>
  ''' Writes the wind power settings from WindPower: the flags, site and extrapolation choices,
  ''' turbine figures, timing, air density, the turbine identifying texts, and a variable-length
  ''' power curve written as numbered pairs after the level count.
  ''' </summary>
  Private Function MakeWindPowerItem(ByVal xml_document As XmlDocument, ByVal parent_node As XmlNode) As XmlElement
    AddXmlNewLine(xml_document, parent_node, 4)
    Dim this_node As XmlElement = AddXmlElement(xml_document, parent_node, "WindPower")
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "WindPowerCalculate").InnerText = WindPower.bCalculate
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "WindPowerUseLandType").InnerText = WindPower.bUseLandType
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "WindPowerUseTurbinesFile").InnerText = WindPower.bUseTurbinesFile
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "WindPowerLandType").InnerText = WindPower.iLandTypeIndex
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "WindPowerAnemometerHeight").InnerText = WindPower.rAnemometerHeight
    AddXmlNewLine(xml_document, this_node, 8)
    ' ExtrapolationTypeIndex and Exponent carry no WindPower prefix, so they differ from the other
    ' names in this section, and the loader uses these same unprefixed names.
    AddXmlElement(xml_document, this_node, "ExtrapolationTypeIndex").InnerText = WindPower.iExtrapolationTypeIndex
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "Exponent").InnerText = WindPower.rExponent
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "WindPowerCutIn").InnerText = WindPower.rCutIn
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "WindPowerCutOut").InnerText = WindPower.rCutOut
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "WindPowerRatedSpeed").InnerText = WindPower.rRatedSpeed
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "WindPowerDiameter").InnerText = WindPower.rDiameter
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "WindPowerHubHeight").InnerText = WindPower.rHubHeight
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "WindPowerRatedPower").InnerText = WindPower.rRatedPower
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "WindPowerRoughnessLength").InnerText = WindPower.rRoughnessLength
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "WindPowerBinSize").InnerText = WindPower.rBinSize
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "WindPowerSweptArea").InnerText = WindPower.rSweptArea
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "WindPowerTimeStep").InnerText = WindPower.rTimeStep
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "WindPowerTotalTime").InnerText = WindPower.rTotalTime
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "WindPowerAirDensity").InnerText = WindPower.rAirDensity
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "WindPowerBuilder").InnerText = WindPower.sBuilder
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "WindPowerModel").InnerText = WindPower.sModel
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "WindPowerTurbinesFile").InnerText = WindPower.sTurbinesFile
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "WindPowerID").InnerText = WindPower.sID
    AddXmlNewLine(xml_document, this_node, 8)
    ' The level count precedes the pairs and the loader reads it as a byte, so up to 255 levels
    ' round-trip; a count of 300 would fail CByte on load, fall back to 0, and the whole power
    ' curve would be dropped.
    AddXmlElement(xml_document, this_node, "WindPowerLevels").InnerText = WindPower.iLevels
    ' Writes each curve point as a WindPowerPow_n and WindPowerWS_n pair with n starting at 1, so
    ' with iLevels = 3 the elements run Pow_1, WS_1 up to Pow_3, WS_3 from array slots 0 to 2. A
    ' count of 0 writes no pairs.
    For i = 0 To WindPower.iLevels - 1
      AddXmlNewLine(xml_document, this_node, 8)
      AddXmlElement(xml_document, this_node, "WindPowerPow_" + (i + 1).ToString()).InnerText = WindPower.rPower(i)
      AddXmlNewLine(xml_document, this_node, 8)
      AddXmlElement(xml_document, this_node, "WindPowerWS_" + (i + 1).ToString()).InnerText = WindPower.rWindSpeed(i)
    Next
    AddXmlNewLine(xml_document, this_node, 4)
    Return this_node
  End Function
  ''' <summary>
  ''' Writes the KML export settings from KMLSettings: location as decimal degrees,
  ''' degrees-minutes-seconds and UTM, view parameters, fill and outline styling with colours,
  ''' height and radius limits, the output file, the legend flag and four placement values.
  ''' </summary>
  Private Function MakeKMLItem(ByVal xml_document As XmlDocument, ByVal parent_node As XmlNode) As XmlElement
    AddXmlNewLine(xml_document, parent_node, 4)
    Dim this_node As XmlElement = AddXmlElement(xml_document, parent_node, "KML")
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "KMLUseLonLat").InnerText = KMLSettings.bUseLonLat
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "KMLLLDecimal").InnerText = KMLSettings.bLLDecimal
    AddXmlNewLine(xml_document, this_node, 8)
    ' Both coordinate forms are saved side by side and restored as stored; nothing here converts
    ' one into the other or checks that they agree.
    AddXmlElement(xml_document, this_node, "KMLLatitude").InnerText = KMLSettings.dLatitude
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "KMLLongitude").InnerText = KMLSettings.dLongitude
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "KMLLatDeg").InnerText = KMLSettings.dLatDeg
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "KMLLatMin").InnerText = KMLSettings.dLatMin
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "KMLLatSec").InnerText = KMLSettings.dLatSec
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "KMLLonDeg").InnerText = KMLSettings.dLonDeg
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "KMLLonMin").InnerText = KMLSettings.dLonMin
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "KMLLonSec").InnerText = KMLSettings.dLonSec
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "KMLUTMZone").InnerText = KMLSettings.iUTMZone
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "KMLUTMSouthernHemisphere").InnerText = KMLSettings.bSouthernHemisphere
    AddXmlNewLine(xml_document, this_node, 8)
    ' On load a missing easting or northing becomes -1.
    AddXmlElement(xml_document, this_node, "KMLEasting").InnerText = KMLSettings.dEasting
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "KMLNorthing").InnerText = KMLSettings.dNorthing
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "KMLRange").InnerText = KMLSettings.dRange
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "KMLHeading").InnerText = KMLSettings.dHeading
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "KMLTilt").InnerText = KMLSettings.dTilt
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "KMLFill").InnerText = KMLSettings.bFill
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "KMLOutline").InnerText = KMLSettings.bOutline
    AddXmlNewLine(xml_document, this_node, 8)
    ' Opacity is saved and read back as an int, defaulting to 100.
    AddXmlElement(xml_document, this_node, "KMLOpacity").InnerText = KMLSettings.iOpacity
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "KMLLineWidth").InnerText = KMLSettings.iLineWidth
    AddXmlNewLine(xml_document, this_node, 8)
    ' The KML colours are read back as int and then narrowed to Byte, so a stored value outside 0
    ' to 255 overflows in the loader itself and aborts the whole load.
    AddXmlElement(xml_document, this_node, "KMLLineColor.R").InnerText = KMLSettings.LineColor.R
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "KMLLineColor.G").InnerText = KMLSettings.LineColor.G
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "KMLLineColor.B").InnerText = KMLSettings.LineColor.B
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "KMLLegendBackgroundColor.R").InnerText = KMLSettings.BackColor.R
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "KMLLegendBackgroundColor.G").InnerText = KMLSettings.BackColor.G
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "KMLLegendBackgroundColor.B").InnerText = KMLSettings.BackColor.B
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "KMLConstantHeight").InnerText = KMLSettings.bConstantHeight
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "KMLMinHeight").InnerText = KMLSettings.dMinHeight
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "KMLMaxHeight").InnerText = KMLSettings.dMaxHeight
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "KMLMaxRadius").InnerText = KMLSettings.dMaxRadius
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "KMLFile").InnerText = KMLSettings.sFile
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "KMLCreateLegend").InnerText = KMLSettings.bCreateLegend
    AddXmlNewLine(xml_document, this_node, 8)
    ' KMLXOve, KMLYOve, KMLXScr and KMLYScr each load as a Single with a default of 0.1.
    AddXmlElement(xml_document, this_node, "KMLXOve").InnerText = KMLSettings.rXOve
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "KMLYOve").InnerText = KMLSettings.rYOve
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "KMLXScr").InnerText = KMLSettings.rXScr
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "KMLYScr").InnerText = KMLSettings.rYScr
    AddXmlNewLine(xml_document, this_node, 4)
    Return this_node
  End Function
  ''' <summary>
  ''' Writes the shapefile export settings from SHPSettings: unit and format flags, overwrite flag,
  ''' centre coordinates, the location in both decimal and degrees-minutes-seconds form, maximum
  ''' radius and file.
  ''' </summary>
  Private Function MakeSHPItem(ByVal xml_document As XmlDocument, ByVal parent_node As XmlNode) As XmlElement
    AddXmlNewLine(xml_document, parent_node, 4)
    Dim this_node As XmlElement = AddXmlElement(xml_document, parent_node, "SHP")
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "SHPMetric").InnerText = SHPSettings.bMetric
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "SHPLLDecimal").InnerText = SHPSettings.bLLDecimal
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "SHPOverwrite").InnerText = SHPSettings.bOverwrite
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "SHPXCentre").InnerText = SHPSettings.dXCentre
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "SHPYCentre").InnerText = SHPSettings.dYCentre
    AddXmlNewLine(xml_document, this_node, 8)
    ' On load every SHP coordinate and the maximum radius default to -1, while the two centre
    ' values default to 0.
    AddXmlElement(xml_document, this_node, "SHPLatitude").InnerText = SHPSettings.dLatitude
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "SHPLongitude").InnerText = SHPSettings.dLongitude
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "SHPLatDeg").InnerText = SHPSettings.dLatDeg
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "SHPLatMin").InnerText = SHPSettings.dLatMin
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "SHPLatSec").InnerText = SHPSettings.dLatSec
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "SHPLonDeg").InnerText = SHPSettings.dLonDeg
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "SHPLonMin").InnerText = SHPSettings.dLonMin
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "SHPLonSec").InnerText = SHPSettings.dLonSec
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "SHPMaxRadius").InnerText = SHPSettings.dMaxRadius
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "SHPFile").InnerText = SHPSettings.sFile
    AddXmlNewLine(xml_document, this_node, 4)
    Return this_node
  End Function
  ''' <summary>
  ''' Writes the batch output settings from Batch: which time groupings to produce, circle
  ''' optimisation, image height, file prefix, output directory, image format and three legend and
  ''' information flags.
  ''' </summary>
  Private Function MakeBatchItem(ByVal xml_document As XmlDocument, ByVal parent_node As XmlNode) As XmlElement
    AddXmlNewLine(xml_document, parent_node, 4)
    Dim this_node As XmlElement = AddXmlElement(xml_document, parent_node, "Batch")
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "Hourly").InnerText = Batch.bHourly
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "TriHourly").InnerText = Batch.bTriHourly
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "Monthly").InnerText = Batch.bMonthly
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "Seasonal").InnerText = Batch.bSeasonal
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "OptimizeCircles").InnerText = Batch.bOptimizeCircles
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "ImageHeight").InnerText = Batch.iImageHeight
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "Prefix").InnerText = Batch.sPrefix
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "OutputDirectory").InnerText = Batch.sOutputDirectory
    AddXmlNewLine(xml_document, this_node, 8)
    ' ImageFormat.ToString gives the names Png, Bmp or Jpeg for those standard formats, and the
    ' loader maps exactly Png and Bmp back and treats any other text as Jpeg, so only these three
    ' formats survive a save and reload.
    AddXmlElement(xml_document, this_node, "Format").InnerText = Batch.oFmt.ToString()
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "DataInformation").InnerText = Batch.bDataInformation
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "LegendPercentages").InnerText = Batch.bLegendPercentages
    AddXmlNewLine(xml_document, this_node, 8)
    ' The element name Showlegend uses a lowercase l, and the loader asks for the same spelling.
    AddXmlElement(xml_document, this_node, "Showlegend").InnerText = Batch.bShowlegend
    AddXmlNewLine(xml_document, this_node, 4)
    Return this_node
  End Function
  ''' <summary>
  ''' Writes the sand movement options from Sand; on load the method defaults to the text Select and
  ''' the four numeric values to -1.
  ''' </summary>
  Private Function MakeSandMovementItem(ByVal xml_document As XmlDocument, ByVal parent_node As XmlNode) As XmlElement
    AddXmlNewLine(xml_document, parent_node, 4)
    Dim this_node As XmlElement = AddXmlElement(xml_document, parent_node, "SandMovement")
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "SandMovementUse").InnerText = Sand.bUse
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "Method").InnerText = Sand.sMethod
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "AnemometerHeight").InnerText = Sand.rAnemometerHeight
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "RoughnessLength").InnerText = Sand.rRoughnessLength
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "TimeCoefficient").InnerText = Sand.rTimeCoefficient
    AddXmlNewLine(xml_document, this_node, 8)
    ' The field rWS2knots is stored under the element name SpeedToKnots.
    AddXmlElement(xml_document, this_node, "SpeedToKnots").InnerText = Sand.rWS2knots
    AddXmlNewLine(xml_document, this_node, 4)
    Return this_node
  End Function
  ''' <summary>
  ''' Writes the separation distance settings from Separation; the calculate flag is stored under
  ''' the name SeparationDistanceUse, and on load the emission rate and probability default to -1
  ''' while the extent and source coordinates default to 0.
  ''' </summary>
  Private Function MakeSeparationDistanceItem(ByVal xml_document As XmlDocument, ByVal parent_node As XmlNode) As XmlElement
    AddXmlNewLine(xml_document, parent_node, 4)
    Dim this_node As XmlElement = AddXmlElement(xml_document, parent_node, "SeparationDistance")
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "SeparationDistanceUse").InnerText = Separation.bCalculate
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "OdorEmissionRate").InnerText = Separation.rOER
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "OdorExcedanceProbability").InnerText = Separation.rProbability
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "SourceExtension").InnerText = Separation.rSourceExtension
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "XSource").InnerText = Separation.rXSource
    AddXmlNewLine(xml_document, this_node, 8)
    AddXmlElement(xml_document, this_node, "YSource").InnerText = Separation.rYSource
    AddXmlNewLine(xml_document, this_node, 4)
    Return this_node
  End Function

  ''' <summary>
  ''' Reads the file named by sConfigurationFile and copies every saved value back into the
  ''' module-level settings, section by section, returning True only when it reaches the end without
  ''' an exception. The root element's name and the Date attribute are never checked. Sections are
  ''' fetched by name from the root, and a missing section leaves its root_node as Nothing, which
  ''' GetChildValue turns into the defaults for all that section's fields.
  ''' </summary>
  Public Function bLoadConfiguration() As Boolean
    Dim xml_document As New XmlDocument
    Dim root_node As XmlNode

    ' The result starts as False and becomes True only after the last section is read, so any
    ' exception caught below leaves the function returning False.
    bLoadConfiguration = False
    Try
      ' ------------------------------------------------------------------------
      ' Load  the Xml document.
      xml_document.Load(sConfigurationFile)

      ' Locate this plot information.
      root_node = xml_document.DocumentElement.Item("Plot")
      ' Every read follows the same shape: GetChildValue returns an Object holding the parsed
      ' value or the given default, and CType converts it to the field's type. GetChildValue
      ' absorbs parsing failures, but this outer conversion does not, so a value it parses
      ' successfully yet that is too large for the target field throws here and ends the whole
      ' load.
      Plot.Type = CType(GetChildValue(root_node, "PlotType", "byt", 0), Ptype)
      Plot.iDirections = CType(GetChildValue(root_node, "PlotDirections", "int", 0), Short)
      ' Booleans default to True or False case by case; a missing PlotNoSpaces element loads as
      ' True, while the min, mean, max and percentile flags below default to False.
      Plot.bNoSpaces = CType(GetChildValue(root_node, "PlotNoSpaces", "boo", True), Boolean)
      ' A missing or unreadable point size loads as 1.
      Plot.iPointSize = CType(GetChildValue(root_node, "PlotPointSize", "byt", 1), Byte)
      Plot.bFillPoint = CType(GetChildValue(root_node, "PlotPointFill", "boo", True), Boolean)
      Plot.bFixedSize = CType(GetChildValue(root_node, "PlotPointSizeFixed", "boo", True), Boolean)
      ' Decimal values are parsed as Double by GetChildValue and narrowed to Single here, so 0.1
      ' is stored as the nearest Single and may print with extra digits when saved again.
      Plot.rScale = CType(GetChildValue(root_node, "PlotPointScale", "dbl", 0.1), Single)
      Plot.bMin = CType(GetChildValue(root_node, "PlotMin", "boo", False), Boolean)
      Plot.bMean = CType(GetChildValue(root_node, "PlotMean", "boo", False), Boolean)
      Plot.bMax = CType(GetChildValue(root_node, "PlotMax", "boo", False), Boolean)
      Plot.bPercentile = CType(GetChildValue(root_node, "PlotPercentile", "boo", False), Boolean)
      ' A missing percentile value loads as 50.
      Plot.rPercentileValue = CType(GetChildValue(root_node, "PercentileValue", "dbl", 50), Single)

      ' Locate this value filtering information.
      root_node = xml_document.DocumentElement.Item("ValueFiltering")
      ' Direction filter: missing flags load as False and missing limits as 0, which leaves that
      ' filter off.
      Filtering.bDirectionAbove = CType(GetChildValue(root_node, "ValueFilteringDirectionAbove", "boo", False), Boolean)
      Filtering.rDirectionAbove = CType(GetChildValue(root_node, "ValueFilteringDirectionAboveValue", "dbl", 0), Single)
      Filtering.bDirectionBelow = CType(GetChildValue(root_node, "ValueFilteringDirectionBelow", "boo", False), Boolean)
      Filtering.rDirectionBelow = CType(GetChildValue(root_node, "ValueFilteringDirectionBelowValue", "dbl", 0), Single)

      ' Same defaults for the data-value filter.
      Filtering.bDataAbove = CType(GetChildValue(root_node, "ValueFilteringDataAbove", "boo", False), Boolean)
      Filtering.rDataAbove = CType(GetChildValue(root_node, "ValueFilteringDataAboveValue", "dbl", 0), Single)
      Filtering.bDataBelow = CType(GetChildValue(root_node, "ValueFilteringDataBelow", "boo", False), Boolean)
      Filtering.rDataBelow = CType(GetChildValue(root_node, "ValueFilteringDataBelowValue", "dbl", 0), Single)

      ' Same defaults for the third-variable filter.
      Filtering.bThirdVariableAbove = CType(GetChildValue(root_node, "ValueFilteringThirdVariableAbove", "boo", False), Boolean)
      Filtering.rThirdVariableAbove = CType(GetChildValue(root_node, "ValueFilteringThirdVariableAboveValue", "dbl", 0), Single)
      Filtering.bThirdVariableBelow = CType(GetChildValue(root_node, "ValueFilteringThirdVariableBelow", "boo", False), Boolean)
      Filtering.rThirdVariableBelow = CType(GetChildValue(root_node, "ValueFilteringThirdVariableBelowValue", "dbl", 0), Single)

      ' Locate this date time information.
      root_node = xml_document.DocumentElement.Item("DateTimeFiltering")
      ' A missing DateTimeFiltering section leaves the filter off, with latitude 45, longitude 12
      ' and time zone 1 as the fallback location.
      DateTimeFilter.bApply = CType(GetChildValue(root_node, "DateTimeFilteringApply", "boo", False), Boolean)
      DateTimeFilter.bDayNight = CType(GetChildValue(root_node, "DateTimeFilteringDayNight", "boo", False), Boolean)
      DateTimeFilter.bDay = CType(GetChildValue(root_node, "DateTimeFilteringDayHours", "boo", False), Boolean)
      DateTimeFilter.bTime0023 = CType(GetChildValue(root_node, "DateTimeFilteringHours0023", "boo", False), Boolean)
      DateTimeFilter.dLatitude = CType(GetChildValue(root_node, "DateTimeFilteringLatitude", "dbl", 45), Double)
      DateTimeFilter.dLongitude = CType(GetChildValue(root_node, "DateTimeFilteringLongitude", "dbl", 12), Double)
      DateTimeFilter.dTimeZone = CType(GetChildValue(root_node, "DateTimeFilteringTimeZone", "dbl", 1), Double)
      ' Years are read as ints, and a missing range becomes 1000 to 3000.
      DateTimeFilter.iYears(0) = CType(GetChildValue(root_node, "DateTimeFilteringYearMin", "int", 1000), Integer)
      DateTimeFilter.iYears(1) = CType(GetChildValue(root_node, "DateTimeFilteringYearMax", "int", 3000), Integer)
      ' The year bounds are mirrored into Int16 fields, so a year above 32767 passes GetChildValue
      ' as an int but overflows in this narrowing and aborts the load.
      DateTimeFilter.iYearMin = CType(DateTimeFilter.iYears(0), Int16)
      DateTimeFilter.iYearMax = CType(DateTimeFilter.iYears(1), Int16)
      ' Reads the same twelve month flags the writer produces; a missing flag loads as False, so a
      ' file lacking this block excludes every month rather than including them.
      For iJ As Integer = 0 To 11
        DateTimeFilter.bMonths(iJ) = CType(GetChildValue(root_node, "DateTimeFilteringMonth_" + iJ.ToString, "boo", False), Boolean)
      Next iJ
      ' Seven weekday flags with the same False default.
      For iJ As Integer = 0 To 6
        DateTimeFilter.bDays(iJ) = CType(GetChildValue(root_node, "DateTimeFilteringDay_" + iJ.ToString, "boo", False), Boolean)
      Next iJ
      ' Twenty-four hour flags with the same False default.
      For iJ As Integer = 0 To 23
        DateTimeFilter.bHours(iJ) = CType(GetChildValue(root_node, "DateTimeFilteringHour_" + iJ.ToString, "boo", False), Boolean)
      Next iJ

      ' Locate this scale information
      root_node = xml_document.DocumentElement.Item("Scale")
      ' A missing scale section restores both scale values as 100, percent scaling on and fixed
      ' size off.
      Scales.rWR = CType(GetChildValue(root_node, "ScaleWindRose", "dbl", 100), Single)
      Scales.rData = CType(GetChildValue(root_node, "ScaleOtherPlots", "dbl", 100), Single)
      Scales.bScalePercent = CType(GetChildValue(root_node, "ScalePercent", "boo", True), Boolean)
      Scales.bFixedSize = CType(GetChildValue(root_node, "ScaleFixedSize", "boo", False), Boolean)

      ' Locate this title plot information
      root_node = xml_document.DocumentElement.Item("Title")
      ' Title values fall back to hidden, black text on a white background, not bold, size 40,
      ' Arial, at 100, 400.
      TitoloPlot.bShow = CType(GetChildValue(root_node, "TitleShow", "boo", False), Boolean)
      ' A present but empty TitleCaption element gives an empty string through InnerText, the same
      ' result as the default for a missing one.
      TitoloPlot.Caption = CType(GetChildValue(root_node, "TitleCaption", "str", String.Empty), String)
      ' Colour components go through CByte, so a stored 256 or -1 overflows inside GetChildValue
      ' and quietly loads as the default, 0 for text and 255 for the background.
      TitoloPlot.ForeColor.R = CType(GetChildValue(root_node, "TitleForeColor.R", "byt", 0), Byte)
      TitoloPlot.ForeColor.G = CType(GetChildValue(root_node, "TitleForeColor.G", "byt", 0), Byte)
      TitoloPlot.ForeColor.B = CType(GetChildValue(root_node, "TitleForeColor.B", "byt", 0), Byte)
      TitoloPlot.BackColor.R = CType(GetChildValue(root_node, "TitleBackColor.R", "byt", 255), Byte)
      TitoloPlot.BackColor.G = CType(GetChildValue(root_node, "TitleBackColor.G", "byt", 255), Byte)
      TitoloPlot.BackColor.B = CType(GetChildValue(root_node, "TitleBackColor.B", "byt", 255), Byte)
      TitoloPlot.bFontBold = CType(GetChildValue(root_node, "TitleBold", "boo", False), Boolean)
      TitoloPlot.bFontItalic = CType(GetChildValue(root_node, "TitleItalics", "boo", False), Boolean)
      TitoloPlot.bFontUnderlined = CType(GetChildValue(root_node, "TitleUnderlined", "boo", False), Boolean)
      ' Read as a byte and widened to Int16, so any size over 255 loads as 40 even though the
      ' field could hold it.
      TitoloPlot.iFontSize = CType(GetChildValue(root_node, "TitleFontSize", "byt", 40), Int16)
      TitoloPlot.sFontName = CType(GetChildValue(root_node, "TitleFontName", "str", "Arial"), String)
      TitoloPlot.x = CType(GetChildValue(root_node, "TitleX", "dbl", 100), Single)
      TitoloPlot.y = CType(GetChildValue(root_node, "TitleY", "dbl", 400), Single)

      ' Locate this SubTitle plot information
      root_node = xml_document.DocumentElement.Item("SubTitle")
      ' Same handling as the title, with a default size of 30 and Y of 450.
      SubTitlePlot.bShow = CType(GetChildValue(root_node, "SubTitleShow", "boo", False), Boolean)
      SubTitlePlot.Caption = CType(GetChildValue(root_node, "SubTitleCaption", "str", String.Empty), String)
      SubTitlePlot.ForeColor.R = CType(GetChildValue(root_node, "SubTitleForeColor.R", "byt", 0), Byte)
      SubTitlePlot.ForeColor.G = CType(GetChildValue(root_node, "SubTitleForeColor.G", "byt", 0), Byte)
      SubTitlePlot.ForeColor.B = CType(GetChildValue(root_node, "SubTitleForeColor.B", "byt", 0), Byte)
      SubTitlePlot.BackColor.R = CType(GetChildValue(root_node, "SubTitleBackColor.R", "byt", 255), Byte)
      SubTitlePlot.BackColor.G = CType(GetChildValue(root_node, "SubTitleBackColor.G", "byt", 255), Byte)
      SubTitlePlot.BackColor.B = CType(GetChildValue(root_node, "SubTitleBackColor.B", "byt", 255), Byte)
      SubTitlePlot.bFontBold = CType(GetChildValue(root_node, "SubTitleBold", "boo", False), Boolean)
      SubTitlePlot.bFontItalic = CType(GetChildValue(root_node, "SubTitleItalics", "boo", False), Boolean)
      SubTitlePlot.bFontUnderlined = CType(GetChildValue(root_node, "SubTitleUnderlined", "boo", False), Boolean)
      SubTitlePlot.iFontSize = CType(GetChildValue(root_node, "SubTitleFontSize", "byt", 30), Int16)
      SubTitlePlot.sFontName = CType(GetChildValue(root_node, "SubTitleFontName", "str", "Arial"), String)
      SubTitlePlot.x = CType(GetChildValue(root_node, "SubTitleX", "dbl", 100), Single)
      SubTitlePlot.y = CType(GetChildValue(root_node, "SubTitleY", "dbl", 450), Single)

      ' Locate this notes information
      root_node = xml_document.DocumentElement.Item("Notes")
      ' Calms and valid-data percentages default to True, all show flags to False, every text to
      ' empty and every decimal count to 1.
      NotesPlot.Calms.bShow = CType(GetChildValue(root_node, "ShowCalms", "boo", False), Boolean)
      NotesPlot.Calms.bPercent = CType(GetChildValue(root_node, "ShowCalmsPercentage", "boo", True), Boolean)
      NotesPlot.Calms.sText = CType(GetChildValue(root_node, "TextCalms", "str", String.Empty), String)
      NotesPlot.Calms.iDecimals = CType(GetChildValue(root_node, "CalmsDecimals", "byt", 1), Byte)

      NotesPlot.PrevailingDirection.bShow = CType(GetChildValue(root_node, "ShowPrevailingDirection", "boo", False), Boolean)
      NotesPlot.PrevailingDirection.sText = CType(GetChildValue(root_node, "TextPrevailingDirection", "str", String.Empty), String)

      NotesPlot.AverageValue.bShow = CType(GetChildValue(root_node, "ShowAverageValue", "boo", False), Boolean)
      NotesPlot.AverageValue.sText = CType(GetChildValue(root_node, "TextAverageValue", "str", String.Empty), String)
      NotesPlot.AverageValue.iDecimals = CType(GetChildValue(root_node, "AverageDecimals", "byt", 1), Byte)

      NotesPlot.MaximumValue.bShow = CType(GetChildValue(root_node, "ShowMaximumValue", "boo", False), Boolean)
      NotesPlot.MaximumValue.sText = CType(GetChildValue(root_node, "TextMaximumValue", "str", String.Empty), String)
      NotesPlot.MaximumValue.iDecimals = CType(GetChildValue(root_node, "MaximumDecimals", "byt", 1), Byte)

      NotesPlot.TotalData.bShow = CType(GetChildValue(root_node, "ShowTotalData", "boo", False), Boolean)
      NotesPlot.TotalData.sText = CType(GetChildValue(root_node, "TextTotalData", "str", String.Empty), String)
      NotesPlot.ValidData.bShow = CType(GetChildValue(root_node, "ShowValidData", "boo", False), Boolean)
      NotesPlot.ValidData.bPercent = CType(GetChildValue(root_node, "ShowValidDataPercentage", "boo", True), Boolean)
      NotesPlot.ValidData.sText = CType(GetChildValue(root_node, "TextValidData", "str", String.Empty), String)
      NotesPlot.ValidData.iDecimals = CType(GetChildValue(root_node, "ValidDecimals", "byt", 1), Byte)

      NotesPlot.ForeColor.R = CType(GetChildValue(root_node, "NotesForeColor.R", "byt", 0), Byte)
      NotesPlot.ForeColor.G = CType(GetChildValue(root_node, "NotesForeColor.G", "byt", 0), Byte)
      NotesPlot.ForeColor.B = CType(GetChildValue(root_node, "NotesForeColor.B", "byt", 0), Byte)
      NotesPlot.BackColor.R = CType(GetChildValue(root_node, "NotesBackColor.R", "byt", 255), Byte)
      NotesPlot.BackColor.G = CType(GetChildValue(root_node, "NotesBackColor.G", "byt", 255), Byte)
      NotesPlot.BackColor.B = CType(GetChildValue(root_node, "NotesBackColor.B", "byt", 255), Byte)
      ' Notes default to black on white, Arial, at 300, 400, with a font size of 0 when the
      ' element is missing or unreadable.
      NotesPlot.iFontSize = CType(GetChildValue(root_node, "NotesFontSize", "byt", 0), Int16)
      NotesPlot.sFontName = CType(GetChildValue(root_node, "NotesFontName", "str", "Arial"), String)
      NotesPlot.x = CType(GetChildValue(root_node, "NotesX", "dbl", 300), Single)
      NotesPlot.y = CType(GetChildValue(root_node, "NotesY", "dbl", 400), Single)

      ' Locate this Logo information
      root_node = xml_document.DocumentElement.Item("Logo")
      ' A missing Logo section turns the logo off with an empty path at 100, 100.
      Logo.bUse = CType(GetChildValue(root_node, "LogoUse", "boo", False), Boolean)
      Logo.sFile = CType(GetChildValue(root_node, "LogoFile", "str", String.Empty), String)
      Logo.x = CType(GetChildValue(root_node, "LogoX", "dbl", 100), Single)
      Logo.y = CType(GetChildValue(root_node, "LogoY", "dbl", 100), Single)

      ' Locate this Circles information.
      root_node = xml_document.DocumentElement.Item("Circles")
      ' A missing Circles section turns circle drawing off while the draw-above-all flag defaults
      ' to True.
      Circles.bDraw = CType(GetChildValue(root_node, "CirclesDraw", "boo", False), Boolean)
      Circles.bDrawAboveAll = CType(GetChildValue(root_node, "CirclesDrawAboveAll", "boo", True), Boolean)
      Circles.iWidth = CType(GetChildValue(root_node, "CirclesWidth", "byt", 1), Byte)
      Circles.sStyle = CType(GetChildValue(root_node, "CirclesStyle", "str", "Solid"), String)
      Circles.iDashLength = CType(GetChildValue(root_node, "CirclesDashLength", "byt", 1), Byte)
      Circles.iSpaceLength = CType(GetChildValue(root_node, "CirclesSpaceLength", "byt", 1), Byte)
      Circles.bFixedNumber = CType(GetChildValue(root_node, "CirclesFixedNumber", "boo", False), Boolean)
      Circles.CirclesColor.R = CType(GetChildValue(root_node, "CirclesColor.R", "byt", 0), Byte)
      Circles.CirclesColor.G = CType(GetChildValue(root_node, "CirclesColor.G", "byt", 0), Byte)
      Circles.CirclesColor.B = CType(GetChildValue(root_node, "CirclesColor.B", "byt", 0), Byte)
      ' Read as a byte and widened, with 3 circles as the default.
      Circles.iPercentCircles = CType(GetChildValue(root_node, "CirclesPercent", "byt", 3), Int16)
      Circles.rDeltaPercent = CType(GetChildValue(root_node, "CirclesDelta", "dbl", 5), Single)
      Circles.rLabelsAngle = CType(GetChildValue(root_node, "CirclesPercentLabelsAngle", "dbl", 45), Single)
      Circles.iPercentageSize = CType(GetChildValue(root_node, "CirclesPercentageSize", "byt", 10), Byte)
      Circles.bDrawCardinals = CType(GetChildValue(root_node, "CirclesDrawCardinals", "boo", False), Boolean)
      Circles.bCardinalBold = CType(GetChildValue(root_node, "CirclesCardinalsBold", "boo", False), Boolean)
      Circles.iCardinalSize = CType(GetChildValue(root_node, "CirclesCardinalsSize", "byt", 10), Byte)
      Circles.CardinalColor.R = CType(GetChildValue(root_node, "CirclesCardinalColor.R", "byt", 0), Byte)
      Circles.CardinalColor.G = CType(GetChildValue(root_node, "CirclesCardinalColor.G", "byt", 0), Byte)
      Circles.CardinalColor.B = CType(GetChildValue(root_node, "CirclesCardinalColor.B", "byt", 0), Byte)
      ' The label count comes from Circles.iCardinalPoints, which this method does not set, and
      ' sCardinalLabels is not resized here, so the array must already hold that many entries
      ' before loading; each missing label becomes an empty string.
      For iJ As Byte = 0 To Circles.iCardinalPoints - 1
        Circles.sCardinalLabels(iJ) = CType(GetChildValue(root_node, "CirclesCardinalLabels_" + iJ.ToString, "str", String.Empty), String)
      Next
      ' Direction lines default to off, width 1, Solid, dash and space lengths of 1, and black.
      Circles.bDrawLines = CType(GetChildValue(root_node, "CirclesLineDraw", "boo", False), Boolean)
      Circles.iLineWidth = CType(GetChildValue(root_node, "CirclesLineWidth", "byt", 1), Byte)
      Circles.sLineStyle = CType(GetChildValue(root_node, "CirclesLineStyle", "str", "Solid"), String)
      Circles.iLineDashLength = CType(GetChildValue(root_node, "CirclesLineDashLength", "byt", 1), Byte)
      Circles.iLineSpaceLength = CType(GetChildValue(root_node, "CirclesLineSpaceLength", "byt", 1), Byte)
      Circles.LineColor.R = CType(GetChildValue(root_node, "CirclesLineColor.R", "byt", 0), Byte)
      Circles.LineColor.G = CType(GetChildValue(root_node, "CirclesLineColor.G", "byt", 0), Byte)
      Circles.LineColor.B = CType(GetChildValue(root_node, "CirclesLineColor.B", "byt", 0), Byte)

      ' Locate this Calms information.
      root_node = xml_document.DocumentElement.Item("Calms")
      ' A missing Calms section turns calms handling and its circle off, with a threshold of 0 and
      ' black.
      Calms.bUse = CType(GetChildValue(root_node, "CalmsUse", "boo", False), Boolean)
      Calms.bCircle = CType(GetChildValue(root_node, "CalmsCircle", "boo", False), Boolean)
      Calms.rThreshols = CType(GetChildValue(root_node, "CalmsThresholds", "dbl", 0), Single)
      Calms.Color.R = CType(GetChildValue(root_node, "CalmsColor.R", "byt", 0), Byte)
      Calms.Color.G = CType(GetChildValue(root_node, "CalmsColor.G", "byt", 0), Byte)
      Calms.Color.B = CType(GetChildValue(root_node, "CalmsColor.B", "byt", 0), Byte)

      ' Inner Circle
      root_node = xml_document.DocumentElement.Item("InnerCircle")
      ' A missing InnerCircle section turns it off with a 5 percent radius and black fill and
      ' border.
      InnerCircle.bDraw = CType(GetChildValue(root_node, "InnerCircleDraw", "boo", False), Boolean)
      InnerCircle.rPercentRadius = CType(GetChildValue(root_node, "InnerCirclePercentRadius", "dbl", 5), Single)
      InnerCircle.FillColor.R = CType(GetChildValue(root_node, "InnerCircleFillColor.R", "byt", 0), Byte)
      InnerCircle.FillColor.G = CType(GetChildValue(root_node, "InnerCircleFillColor.G", "byt", 0), Byte)
      InnerCircle.FillColor.B = CType(GetChildValue(root_node, "InnerCircleFillColor.B", "byt", 0), Byte)
      InnerCircle.BorderColor.R = CType(GetChildValue(root_node, "InnerCircleBorderColor.R", "byt", 0), Byte)
      InnerCircle.BorderColor.G = CType(GetChildValue(root_node, "InnerCircleBorderColor.G", "byt", 0), Byte)
      InnerCircle.BorderColor.B = CType(GetChildValue(root_node, "InnerCircleBorderColor.B", "byt", 0), Byte)

      ' Locate this Legend information.
      root_node = xml_document.DocumentElement.Item("Legend")
      ' Legend defaults: hidden, not automatic, plain Arial at size 12, single-colour labels on,
      ' one decimal, black text on white and the position 400, 100.
      LegendaPlot.bShow = CType(GetChildValue(root_node, "LegendShow", "boo", False), Boolean)
      LegendaPlot.bAutomatic = CType(GetChildValue(root_node, "LegendAutomatic", "boo", False), Boolean)
      LegendaPlot.bFontBold = CType(GetChildValue(root_node, "LegendFontBold", "boo", False), Boolean)
      LegendaPlot.bFontItalic = CType(GetChildValue(root_node, "LegendFontItalics", "boo", False), Boolean)
      LegendaPlot.sFontName = CType(GetChildValue(root_node, "LegendFontName", "str", "Arial"), String)
      LegendaPlot.bSingleColorLabels = CType(GetChildValue(root_node, "LegendSingleColorLabels", "boo", True), Boolean)
      LegendaPlot.iFontSize = CType(GetChildValue(root_node, "LegendFontSize", "byt", 12), Int16)
      LegendaPlot.iNumDecimali = CType(GetChildValue(root_node, "LegendDecimalDigits", "byt", 1), Int16)
      LegendaPlot.lColoreTitolo.R = CType(GetChildValue(root_node, "LegendTitleColor.R", "byt", 0), Byte)
      ' Asks for the lowercase .g and .b names exactly as MakeLegendItem writes them; since XML
      ' names are case-sensitive, an uppercase spelling here would always fall back to 0.
      LegendaPlot.lColoreTitolo.G = CType(GetChildValue(root_node, "LegendTitleColor.g", "byt", 0), Byte)
      LegendaPlot.lColoreTitolo.B = CType(GetChildValue(root_node, "LegendTitleColor.b", "byt", 0), Byte)
      LegendaPlot.BackColor.R = CType(GetChildValue(root_node, "LegendBackGroundColor.R", "byt", 255), Byte)
      LegendaPlot.BackColor.G = CType(GetChildValue(root_node, "LegendBackGroundColor.G", "byt", 255), Byte)
      LegendaPlot.BackColor.B = CType(GetChildValue(root_node, "LegendBackGroundColor.B", "byt", 255), Byte)
      LegendaPlot.lLabelsColor.R = CType(GetChildValue(root_node, "LegendLabelsColor.R", "byt", 0), Byte)
      LegendaPlot.lLabelsColor.G = CType(GetChildValue(root_node, "LegendLabelsColor.G", "byt", 0), Byte)
      LegendaPlot.lLabelsColor.B = CType(GetChildValue(root_node, "LegendLabelsColor.B", "byt", 0), Byte)
      LegendaPlot.AveColor.R = CType(GetChildValue(root_node, "LegendAverageColor.R", "byt", 0), Byte)
      LegendaPlot.AveColor.G = CType(GetChildValue(root_node, "LegendAverageColor.G", "byt", 0), Byte)
      LegendaPlot.AveColor.B = CType(GetChildValue(root_node, "LegendAverageColor.B", "byt", 0), Byte)
      LegendaPlot.MinColor.R = CType(GetChildValue(root_node, "LegendMinimumColor.R", "byt", 0), Byte)
      LegendaPlot.MinColor.G = CType(GetChildValue(root_node, "LegendMinimumColor.G", "byt", 0), Byte)
      LegendaPlot.MinColor.B = CType(GetChildValue(root_node, "LegendMinimumColor.B", "byt", 0), Byte)
      LegendaPlot.MaxColor.R = CType(GetChildValue(root_node, "LegendMaximumColor.R", "byt", 0), Byte)
      LegendaPlot.MaxColor.G = CType(GetChildValue(root_node, "LegendMaximumColor.G", "byt", 0), Byte)
      LegendaPlot.MaxColor.B = CType(GetChildValue(root_node, "LegendMaximumColor.B", "byt", 0), Byte)
      ' Lowercase .r, matching the writer.
      LegendaPlot.PctColor.R = CType(GetChildValue(root_node, "LegendPercentileColor.r", "byt", 0), Byte)
      LegendaPlot.PctColor.G = CType(GetChildValue(root_node, "LegendPercentileColor.G", "byt", 0), Byte)
      LegendaPlot.PctColor.B = CType(GetChildValue(root_node, "LegendPercentileColor.B", "byt", 0), Byte)
      LegendaPlot.sTitolo = CType(GetChildValue(root_node, "LegendTitle", "str", String.Empty), String)
      LegendaPlot.bShowPercentages = CType(GetChildValue(root_node, "LegendShowPercentages", "boo", False), Boolean)
      LegendaPlot.iDecimals = CType(GetChildValue(root_node, "LegendPercentageDecimals", "byt", 1), Byte)
      LegendaPlot.MinCaption = CType(GetChildValue(root_node, "LegendMinimumCaption", "str", String.Empty), String)
      LegendaPlot.AveCaption = CType(GetChildValue(root_node, "LegendAverageCaption", "str", String.Empty), String)
      LegendaPlot.MaxCaption = CType(GetChildValue(root_node, "LegendMaximumCaption", "str", String.Empty), String)
      LegendaPlot.PctCaption = CType(GetChildValue(root_node, "LegendPercentileCaption", "str", String.Empty), String)
      LegendaPlot.X = CType(GetChildValue(root_node, "LegendX", "dbl", 400), Single)
      LegendaPlot.Y = CType(GetChildValue(root_node, "LegendY", "dbl", 100), Single)

      ' Locate this Runway information.
      '-------------------------------------------------------------------
      root_node = xml_document.DocumentElement.Item("Runways")
      ' Runways default to off with a single runway; the three direction and crosswind values
      ' default to 0 and the gust factor to 1.5.
      CrossWind.bUse = CType(GetChildValue(root_node, "RunwaysUse", "boo", False), Boolean)
      CrossWind.bSingleRunway = CType(GetChildValue(root_node, "RunwaysSingle", "boo", True), Boolean)

      CrossWind.dDCC = CType(GetChildValue(root_node, "RunwaysDesignCrosswindComponent", "dbl", 0), Double)
      CrossWind.dRO = CType(GetChildValue(root_node, "RunwaysOrientation", "dbl", 0), Double)
      CrossWind.dROS = CType(GetChildValue(root_node, "RunwaysOrientationStep", "dbl", 0), Double)
      CrossWind.dGustFactor = CType(GetChildValue(root_node, "RunwaysGustFactor", "dbl", 1.5), Double)

      ' Locate this Wind Power information.
      '------------------------------------------------------------------
      root_node = xml_document.DocumentElement.Item("WindPower")
      ' Wind power defaults to off, with every turbine and site figure at 0 unless stated
      ' otherwise below.
      WindPower.bCalculate = CType(GetChildValue(root_node, "WindPowerCalculate", "boo", False), Boolean)
      WindPower.bUseLandType = CType(GetChildValue(root_node, "WindPowerUseLandType", "boo", False), Boolean)
      WindPower.bUseTurbinesFile = CType(GetChildValue(root_node, "WindPowerUseTurbinesFile", "boo", False), Boolean)
      WindPower.iLandTypeIndex = CType(GetChildValue(root_node, "WindPowerLandType", "byt", 0), Byte)
      WindPower.rAnemometerHeight = CType(GetChildValue(root_node, "WindPowerAnemometerHeight", "dbl", 0), Single)
      WindPower.iExtrapolationTypeIndex = CType(GetChildValue(root_node, "ExtrapolationTypeIndex", "byt", 0), Byte)
      WindPower.rExponent = CType(GetChildValue(root_node, "Exponent", "dbl", 0), Single)
      WindPower.rCutIn = CType(GetChildValue(root_node, "WindPowerCutIn", "dbl", 0), Single)
      WindPower.rCutOut = CType(GetChildValue(root_node, "WindPowerCutOut", "dbl", 0), Single)
      WindPower.rRatedSpeed = CType(GetChildValue(root_node, "WindPowerRatedSpeed", "dbl", 0), Single)
      WindPower.rDiameter = CType(GetChildValue(root_node, "WindPowerDiameter", "dbl", 0), Single)
      WindPower.rHubHeight = CType(GetChildValue(root_node, "WindPowerHubHeight", "dbl", 0), Single)
      WindPower.rRatedPower = CType(GetChildValue(root_node, "WindPowerRatedPower", "dbl", 0), Single)
      WindPower.rRoughnessLength = CType(GetChildValue(root_node, "WindPowerRoughnessLength", "dbl", 0), Single)
      WindPower.rBinSize = CType(GetChildValue(root_node, "WindPowerBinSize", "dbl", 0), Single)
      WindPower.rSweptArea = CType(GetChildValue(root_node, "WindPowerSweptArea", "dbl", 0), Single)
      ' A missing time step loads as 60.
      WindPower.rTimeStep = CType(GetChildValue(root_node, "WindPowerTimeStep", "dbl", 60), Single)
      ' The default total time is 24 * 365 = 8760.
      WindPower.rTotalTime = CType(GetChildValue(root_node, "WindPowerTotalTime", "dbl", 24 * 365), Single)
      ' A missing air density loads as 1.225.
      WindPower.rAirDensity = CType(GetChildValue(root_node, "WindPowerAirDensity", "dbl", 1.225), Single)

      WindPower.sBuilder = CType(GetChildValue(root_node, "WindPowerBuilder", "str", String.Empty), String)
      WindPower.sModel = CType(GetChildValue(root_node, "WindPowerModel", "str", String.Empty), String)
      WindPower.sTurbinesFile = CType(GetChildValue(root_node, "WindPowerTurbinesFile", "str", String.Empty), String)
      WindPower.sID = CType(GetChildValue(root_node, "WindPowerID", "str", String.Empty), String)
      ' Read as a byte, so the curve can have at most 255 levels; an unreadable or out-of-range
      ' count becomes 0.
      WindPower.iLevels = CType(GetChildValue(root_node, "WindPowerLevels", "byt", 0), Integer)
      ' All three curve arrays are replaced with new ones sized to iLevels, discarding whatever
      ' they held before. With iLevels = 0 the bound is -1, which gives empty arrays, and the loop
      ' below does not run.
      WindPower.rPower = New Single(WindPower.iLevels - 1) {}
      ' The coefficient array is sized to match the curve but gets no values from the file, so
      ' every entry starts at 0 after loading.
      WindPower.rPowerCoefficient = New Single(WindPower.iLevels - 1) {}
      WindPower.rWindSpeed = New Single(WindPower.iLevels - 1) {}
      ' Reads pair n + 1 into slot n, undoing the writer's 1-based numbering; a missing pair
      ' element leaves 0 in that slot.
      For n As Integer = 0 To WindPower.iLevels - 1
        WindPower.rPower(n) = CType(GetChildValue(root_node, "WindPowerPow_" + (n + 1).ToString, "dbl", 0), Single)
        WindPower.rWindSpeed(n) = CType(GetChildValue(root_node, "WindPowerWS_" + (n + 1).ToString, "dbl", 0), Single)
      Next

      ' Locate this data intervals information 
      '--------------------------------------------------------------------
      root_node = xml_document.DocumentElement.Item("Intervals")
      ' Read as an int and narrowed to Int16; a missing count is 0, which leaves Ranges empty.
      ' With Number = 3 the loop below reads Interval_1 to Interval_3 into Ranges(0) to Ranges(2).
      iIntervals = CType(GetChildValue(root_node, "Number", "int", 0), Int16)
      ' A missing GreaterEqual element loads as True.
      bGE = CType(GetChildValue(root_node, "GreaterEqual", "boo", True), Boolean)

      ' These are parsed as int and narrowed to Byte in this method, so a stored 300 passes
      ' GetChildValue but overflows here, ending the load in the Catch and returning False; a
      ' missing value loads as white.
      PlotBackgroundColor.R = CType(GetChildValue(root_node, "PlotBackgroundColor.R", "int", 255), Byte)
      PlotBackgroundColor.G = CType(GetChildValue(root_node, "PlotBackgroundColor.G", "int", 255), Byte)
      PlotBackgroundColor.B = CType(GetChildValue(root_node, "PlotBackgroundColor.B", "int", 255), Byte)

      WindRoseOutline.bOutline = CType(GetChildValue(root_node, "OutlineWindRose", "boo", False), Boolean)
      ' A missing outline width loads as 1 and a missing outline colour as black.
      WindRoseOutline.iWidth = CType(GetChildValue(root_node, "OutlineWindRoseWidth", "int", 1), Integer)
      WindRoseOutline.OutlineColor.R = CType(GetChildValue(root_node, "OutlineWindRoseColor.R", "int", 0), Byte)
      WindRoseOutline.OutlineColor.G = CType(GetChildValue(root_node, "OutlineWindRoseColor.G", "int", 0), Byte)
      WindRoseOutline.OutlineColor.B = CType(GetChildValue(root_node, "OutlineWindRoseColor.B", "int", 0), Byte)

      ' ReDim without Preserve discards the previous intervals and creates iIntervals fresh
      ' entries; with iIntervals = 0 the bounds 0 To -1 give an empty array, so nothing below is
      ' read.
      ReDim Ranges(0 To iIntervals - 1)
      ' Each pass switches root_node to that interval's own section; a missing Interval_n section
      ' yields bounds of 0, black and an empty caption for that entry rather than an error.
      For i As Integer = 0 To iIntervals - 1
        ' Locate this data intervals information for all windows.
        '--------------------------------------------------------------------
        root_node = xml_document.DocumentElement.Item("Interval_" + (i + 1).ToString)
        Ranges(i).InitialValue = CType(GetChildValue(root_node, "InitialValue", "dbl", 0), Single)
        Ranges(i).FinalValue = CType(GetChildValue(root_node, "FinalValue", "dbl", 0), Single)
        Ranges(i).FillColor.R = CType(GetChildValue(root_node, "FillColor.R", "byt", 0), Byte)
        Ranges(i).FillColor.G = CType(GetChildValue(root_node, "FillColor.G", "byt", 0), Byte)
        Ranges(i).FillColor.B = CType(GetChildValue(root_node, "FillColor.B", "byt", 0), Byte)
        Ranges(i).Caption = CType(GetChildValue(root_node, "Caption", "str", String.Empty), String)
      Next

      ' Locate this other options information
      root_node = xml_document.DocumentElement.Item("OtherOptions")
      ' Other options default to off, with speed units 0, rotation 0, material index 0,
      ' autocorrelation on with a length of 24, and time zone 0.
      Other.bAddDateTimeOutput = CType(GetChildValue(root_node, "OtherOptionsAddDateTimeOutput", "boo", False), Boolean)
      Other.bSummary = CType(GetChildValue(root_node, "OtherOptionsSummary", "boo", False), Boolean)
      Other.bBeaufort = CType(GetChildValue(root_node, "OtherOptionsBeaufort", "boo", False), Boolean)
      ' The int is converted directly to WindSpeedUnits_enum without a range check, so any whole
      ' number in the file becomes the field's value.
      Other.iBeaufortWindSpeedUnits = CType(GetChildValue(root_node, "OtherOptionsBeaufortWindSpeedUnits", "int", 0), WindSpeedUnits_enum)
      Other.sFSummary = CType(GetChildValue(root_node, "OtherOptionsSummaryFile", "str", String.Empty), String)
      Other.Rotation = CType(GetChildValue(root_node, "OtherOptionsRotation", "dbl", 0), Single)
      Other.bErosion = CType(GetChildValue(root_node, "OtherOptionsErosion", "boo", False), Boolean)
      Other.sMaterial = CType(GetChildValue(root_node, "OtherOptionsMaterial", "str", String.Empty), String)
      Other.iMaterial = CType(GetChildValue(root_node, "OtherOptionsMaterialIndex", "byt", 0), Byte)
      Other.bAutocorrelation = CType(GetChildValue(root_node, "OtherOptionsCalculateAutocorrelation", "boo", True), Boolean)
      Other.iAutocorrelationLength = CType(GetChildValue(root_node, "OtherOptionsAutocorrelationLength", "int", 24), Integer)
      Other.rTimeZone = CType(GetChildValue(root_node, "OtherTimeZone", "dbl", 0), Single)

      ' Locate this KML information.
      '------------------------------------------------------------------
      root_node = xml_document.DocumentElement.Item("KML")
      ' KML defaults to decimal longitude and latitude at 45, 12, UTM zone 32 north, view range
      ' 400, fill and outline on, opacity 100, line width 1, black lines on white and a legend.
      KMLSettings.bUseLonLat = CType(GetChildValue(root_node, "KMLUseLonLat", "boo", True), Boolean)
      KMLSettings.bLLDecimal = CType(GetChildValue(root_node, "KMLLLDecimal", "boo", True), Boolean)
      KMLSettings.dLatitude = CType(GetChildValue(root_node, "KMLLatitude", "dbl", 45.0), Double)
      KMLSettings.dLongitude = CType(GetChildValue(root_node, "KMLLongitude", "dbl", 12.0), Double)
      KMLSettings.dLatDeg = CType(GetChildValue(root_node, "KMLLatDeg", "dbl", 45.0), Double)
      KMLSettings.dLatMin = CType(GetChildValue(root_node, "KMLLatMin", "dbl", 0), Double)
      KMLSettings.dLatSec = CType(GetChildValue(root_node, "KMLLatSec", "dbl", 0), Double)
      KMLSettings.dLonDeg = CType(GetChildValue(root_node, "KMLLonDeg", "dbl", 12.0), Double)
      KMLSettings.dLonMin = CType(GetChildValue(root_node, "KMLLonMin", "dbl", 0), Double)
      KMLSettings.dLonSec = CType(GetChildValue(root_node, "KMLLonSec", "dbl", 0), Double)
      KMLSettings.iUTMZone = CType(GetChildValue(root_node, "KMLUTMZone", "int", 32), Integer)
      KMLSettings.bSouthernHemisphere = CType(GetChildValue(root_node, "KMLUTMSouthernHemisphere", "boo", False), Boolean)
      ' Easting and northing default to -1 when absent.
      KMLSettings.dEasting = CType(GetChildValue(root_node, "KMLEasting", "dbl", -1.0), Double)
      KMLSettings.dNorthing = CType(GetChildValue(root_node, "KMLNorthing", "dbl", -1.0), Double)
      KMLSettings.dRange = CType(GetChildValue(root_node, "KMLRange", "dbl", 400.0), Double)
      KMLSettings.dHeading = CType(GetChildValue(root_node, "KMLHeading", "dbl", 0.0), Double)
      KMLSettings.dTilt = CType(GetChildValue(root_node, "KMLTilt", "dbl", 0.0), Double)
      KMLSettings.bFill = CType(GetChildValue(root_node, "KMLFill", "boo", True), Boolean)
      KMLSettings.bOutline = CType(GetChildValue(root_node, "KMLOutline", "boo", True), Boolean)
      KMLSettings.iOpacity = CType(GetChildValue(root_node, "KMLOpacity", "int", 100), Integer)
      KMLSettings.iLineWidth = CType(GetChildValue(root_node, "KMLLineWidth", "int", 1), Integer)
      ' As with the plot background, these colours are parsed as int and narrowed here, so an
      ' out-of-range component aborts the whole load instead of falling back to a default.
      KMLSettings.LineColor.R = CType(GetChildValue(root_node, "KMLLineColor.R", "int", 0), Byte)
      KMLSettings.LineColor.G = CType(GetChildValue(root_node, "KMLLineColor.G", "int", 0), Byte)
      KMLSettings.LineColor.B = CType(GetChildValue(root_node, "KMLLineColor.B", "int", 0), Byte)
      KMLSettings.BackColor.R = CType(GetChildValue(root_node, "KMLLegendBackgroundColor.R", "int", 255), Byte)
      KMLSettings.BackColor.G = CType(GetChildValue(root_node, "KMLLegendBackgroundColor.G", "int", 255), Byte)
      KMLSettings.BackColor.B = CType(GetChildValue(root_node, "KMLLegendBackgroundColor.B", "int", 255), Byte)
      KMLSettings.bConstantHeight = CType(GetChildValue(root_node, "KMLConstantHeight", "boo", False), Boolean)
      ' A missing height range becomes 1 to 10 and a missing maximum radius 200.
      KMLSettings.dMinHeight = CType(GetChildValue(root_node, "KMLMinHeight", "dbl", 1.0), Double)
      KMLSettings.dMaxHeight = CType(GetChildValue(root_node, "KMLMaxHeight", "dbl", 10.0), Double)
      KMLSettings.dMaxRadius = CType(GetChildValue(root_node, "KMLMaxRadius", "dbl", 200.0), Double)
      KMLSettings.sFile = CType(GetChildValue(root_node, "KMLFile", "str", String.Empty), String)
      KMLSettings.bCreateLegend = CType(GetChildValue(root_node, "KMLCreateLegend", "boo", True), Boolean)
      KMLSettings.rXOve = CType(GetChildValue(root_node, "KMLXOve", "dbl", 0.1), Single)
      KMLSettings.rYOve = CType(GetChildValue(root_node, "KMLYOve", "dbl", 0.1), Single)
      KMLSettings.rXScr = CType(GetChildValue(root_node, "KMLXScr", "dbl", 0.1), Single)
      KMLSettings.rYScr = CType(GetChildValue(root_node, "KMLYScr", "dbl", 0.1), Single)

      ' Locate this SHP information.
      '------------------------------------------------------------------
      root_node = xml_document.DocumentElement.Item("SHP")
      ' SHP defaults to metric, decimal degrees and overwrite on, with the centre at 0, 0 and
      ' every other coordinate and the radius at -1.
      SHPSettings.bMetric = CType(GetChildValue(root_node, "SHPMetric", "boo", True), Boolean)
      SHPSettings.bLLDecimal = CType(GetChildValue(root_node, "SHPLLDecimal", "boo", True), Boolean)
      SHPSettings.bOverwrite = CType(GetChildValue(root_node, "SHPOverwrite", "boo", True), Boolean)
      SHPSettings.dXCentre = CType(GetChildValue(root_node, "SHPXCentre", "dbl", 0.0), Double)
      SHPSettings.dYCentre = CType(GetChildValue(root_node, "SHPYCentre", "dbl", 0.0), Double)
      SHPSettings.dLatitude = CType(GetChildValue(root_node, "SHPLatitude", "dbl", -1.0), Double)
      SHPSettings.dLongitude = CType(GetChildValue(root_node, "SHPLongitude", "dbl", -1.0), Double)
      SHPSettings.dLatDeg = CType(GetChildValue(root_node, "SHPLatDeg", "dbl", -1.0), Double)
      SHPSettings.dLatMin = CType(GetChildValue(root_node, "SHPLatMin", "dbl", -1.0), Double)
      SHPSettings.dLatSec = CType(GetChildValue(root_node, "SHPLatSec", "dbl", -1.0), Double)
      SHPSettings.dLonDeg = CType(GetChildValue(root_node, "SHPLonDeg", "dbl", -1.0), Double)
      SHPSettings.dLonMin = CType(GetChildValue(root_node, "SHPLonMin", "dbl", -1.0), Double)
      SHPSettings.dLonSec = CType(GetChildValue(root_node, "SHPLonSec", "dbl", -1.0), Double)
      SHPSettings.dMaxRadius = CType(GetChildValue(root_node, "SHPMaxRadius", "dbl", -1.0), Double)
      SHPSettings.sFile = CType(GetChildValue(root_node, "SHPFile", "str", String.Empty), String)

      ' Locate this batch information.
      '------------------------------------------------------------------
      root_node = xml_document.DocumentElement.Item("Batch")
      ' Batch defaults: no time groupings, no circle optimisation, image height 600, empty prefix
      ' and directory, and the three legend and information flags on.
      Batch.bHourly = CType(GetChildValue(root_node, "Hourly", "boo", False), Boolean)
      Batch.bTriHourly = CType(GetChildValue(root_node, "TriHourly", "boo", False), Boolean)
      Batch.bMonthly = CType(GetChildValue(root_node, "Monthly", "boo", False), Boolean)
      Batch.bSeasonal = CType(GetChildValue(root_node, "Seasonal", "boo", False), Boolean)
      Batch.bOptimizeCircles = CType(GetChildValue(root_node, "OptimizeCircles", "boo", False), Boolean)
      Batch.iImageHeight = CType(GetChildValue(root_node, "ImageHeight", "int", 600), Integer)
      Batch.sPrefix = CType(GetChildValue(root_node, "Prefix", "str", String.Empty), String)
      Batch.sOutputDirectory = CType(GetChildValue(root_node, "OutputDirectory", "str", String.Empty), String)
      Batch.bShowlegend = CType(GetChildValue(root_node, "Showlegend", "boo", True), Boolean)
      Batch.bLegendPercentages = CType(GetChildValue(root_node, "LegendPercentages", "boo", True), Boolean)
      Batch.bDataInformation = CType(GetChildValue(root_node, "DataInformation", "boo", True), Boolean)
      ' The format is stored by name, and a missing element reads as Jpeg.
      Dim s As String = CType(GetChildValue(root_node, "Format", "str", "Jpeg"), String)
      ' Only the names Png and Bmp pick those formats; any other text, including a misspelling or
      ' another format name such as Gif, selects Jpeg.
      Select Case s
        Case "Png" : Batch.oFmt = System.Drawing.Imaging.ImageFormat.Png
        Case "Bmp" : Batch.oFmt = System.Drawing.Imaging.ImageFormat.Bmp
        Case Else : Batch.oFmt = System.Drawing.Imaging.ImageFormat.Jpeg
      End Select

      ' Locate this sand movement information.
      '------------------------------------------------------------------
      root_node = xml_document.DocumentElement.Item("SandMovement")
      ' Sand movement defaults to off with the method text Select and every coefficient at -1.
      Sand.bUse = CType(GetChildValue(root_node, "SandMovementUse", "boo", False), Boolean)
      Sand.sMethod = CType(GetChildValue(root_node, "Method", "str", "Select"), String)
      Sand.rAnemometerHeight = CType(GetChildValue(root_node, "AnemometerHeight", "dbl", -1.0), Single)
      Sand.rRoughnessLength = CType(GetChildValue(root_node, "RoughnessLength", "dbl", -1.0), Single)
      Sand.rTimeCoefficient = CType(GetChildValue(root_node, "TimeCoefficient", "dbl", -1.0), Single)
      Sand.rWS2knots = CType(GetChildValue(root_node, "SpeedToKnots", "dbl", -1.0), Single)

      ' Locate this separation distance information.
      '------------------------------------------------------------------
      root_node = xml_document.DocumentElement.Item("SeparationDistance")
      ' Separation distance defaults to off with emission rate and probability at -1 and extent
      ' and source position at 0.
      Separation.bCalculate = CType(GetChildValue(root_node, "SeparationDistanceUse", "boo", False), Boolean)
      Separation.rOER = CType(GetChildValue(root_node, "OdorEmissionRate", "dbl", -1.0), Single)
      Separation.rProbability = CType(GetChildValue(root_node, "OdorExcedanceProbability", "dbl", -1.0), Single)
      Separation.rSourceExtension = CType(GetChildValue(root_node, "SourceExtension", "dbl", 0), Single)
      Separation.rXSource = CType(GetChildValue(root_node, "XSource", "dbl", 0), Single)
      Separation.rYSource = CType(GetChildValue(root_node, "YSource", "dbl", 0), Single)

      If root_node IsNot Nothing Then
        root_node = Nothing
      End If
      ' Reached only when every section above was read without an exception escaping.
      bLoadConfiguration = True
      ' ------------------------------------------------------------------------

    Catch e As Exception
      ' Any exception from loading or parsing the file, or from a narrowing conversion above, is
      ' reported through modUtilities.IssueErrorMessage with its message. Assignments made before
      ' the failure are not undone, so the settings can be left partly loaded from the file and
      ' partly as they were.
      modUtilities.IssueErrorMessage("Error loading configuration." + vbCrLf + e.Message)
      If xml_document IsNot Nothing Then
        xml_document = Nothing
      End If
    End Try
  End Function


  ' Return the named child node's value or
  ' the default value on error.
  Public Function GetChildValue(ByVal parent_node As XmlNode, ByVal child_name As String, ByVal Type As String, ByVal default_value As Object) As Object
    ' Handle errors.
    GetChildValue = Nothing
    ' Returns the parsed text of one child element as an Object, or default_value whenever
    ' anything in the lookup or parsing fails. Type selects the parse: str gives the raw text, int
    ' uses CInt, byt CByte, dbl CDbl, and boo compares the text with True; callers must pass
    ' exactly one of these codes.
    Dim node As XmlNode
    ' XmlNode.Item returns Nothing for a missing child rather than throwing, so this Catch fires
    ' mainly when parent_node itself is Nothing, as happens when a whole section is missing from
    ' the file; every field of that section then gets its default.
    Try
      ' Find the child node.
      node = parent_node.Item(child_name)
    Catch
      ' The child node does not exist.
      GetChildValue = default_value
      ' Leaves at once with the default so the parsing step never runs against an unset node.
      Exit Function
    End Try

    ' A missing child leaves node as Nothing, and reading its InnerText throws, which this Catch
    ' turns into the default; a text that cannot be parsed for the requested type ends here in the
    ' same way.
    Try
      ' A Type that matches no Case skips the parse entirely and returns Nothing, not
      ' default_value, because the result was set to Nothing above; the caller's CType then turns
      ' that into False, 0 or Nothing.
      Select Case Type
        Case "str"
          GetChildValue = node.InnerText
        Case "int"
          ' CInt rounds rather than truncates: 3.7 gives 4 and 2.5 gives 2, because halves go to
          ' the even neighbour; text that is not a number throws and yields the default.
          GetChildValue = CInt(node.InnerText)
        Case "byt"
          ' CByte accepts only results from 0 to 255 after rounding, so 255.4 gives 255 while 256
          ' or -1 overflows and returns the default.
          GetChildValue = CByte(node.InnerText)
        Case "dbl"
          ' CDbl parses with the current culture's decimal separator, matching how the writer
          ' formatted the number only if both ran under the same culture.
          GetChildValue = CDbl(node.InnerText)
        Case "boo"
          Dim bool_bvidefined As Boolean
          ' Only the exact text True gives True; any other text, such as 1 or yes, gives False
          ' rather than the default. The default is used for booleans only when the element is
          ' missing, so an absent PlotNoSpaces loads as True while one holding 1 loads as False.
          If node.InnerText = "True" Then
            bool_bvidefined = True
          Else
            bool_bvidefined = False
          End If
          GetChildValue = bool_bvidefined
      End Select
    Catch
      ' Every failure after the lookup ends here, so a caller cannot tell a stored value from a
      ' fallback that equals it.
      GetChildValue = default_value
    End Try
  End Function
End Module

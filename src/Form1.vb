' Builds a fixed-size window that lists numbered divisions with the latitude and longitude of
' each. Once the user's own position is known, it fills every row with short-path (SP) and
' long-path (LP) compass headings from that position, and points two needles on a compass image at
' the headings of a clicked row. The constructor creates the controls, reads any saved position
' from config.xml into the two text boxes, fills the shared DataTable through CalculerAzimut and
' binds it to the grid. Save validates the text boxes, writes them to the XML file and recomputes
' every row, while typing in the search box narrows the table through a RowFilter on its default
' view. A cell click parses the degree number out of the row's SP and LP text into currentSP and
' currentLP, then invalidates the compass so its Paint handler redraws the blue and red needles
' from those two fields.
Imports System.Globalization
Imports System.IO
Imports System.Xml.Serialization
Partial Public Class Form1
    ' Class variables
    Private dataTable As DataTable
    ''' <summary>
    ''' Relative path, so the file is read and written in the process's current directory.
    ''' ChargerValeursSauvegardees reads it once at startup, and SauvegarderValeurs overwrites it on
    ''' each successful save.
    ''' </summary>
    Private Const ConfigFilePath As String = "config.xml"
    ''' <summary>
    ''' Created at declaration, so it already exists when the constructor positions it.
    ''' DessinerAiguille takes the needle center and length from this control's current size, and
    ''' DataGridView1_CellClick invalidates it to make the needles redraw.
    ''' </summary>
    Private pictureBoxRosace As New PictureBox()
    ''' <summary>
    ''' Only holds a stretched footer image; no handler is attached to it.
    ''' </summary>
    Private pictureBoxRc As New PictureBox()
    ''' <summary>
    ''' Heading in degrees of the blue needle. It is written only by DataGridView1_CellClick and
    ''' read by PictureBoxRosace_Paint, and the 0.0 start makes the needle point straight up until a
    ''' row with headings is clicked.
    ''' </summary>
    Private currentSP As Double = 0.0
    ''' <summary>
    ''' Heading in degrees of the red needle, kept the same way as currentSP. A click on a row whose
    ''' LP text does not parse leaves the previous value, so the needle stays where it was.
    ''' </summary>
    Private currentLP As Double = 0.0

    ' Constructor of Form1
    Public Sub New()
        InitializeComponent()

        ' Window title
        Me.Text = "11 meters DX Divisions Tool - version 1.0"

        ' Initialize window dimensions and position
        Me.Size = New System.Drawing.Size(1000, 880)
        ' Every control below uses absolute pixel positions and sizes, and none sets Anchor or
        ' Dock, so the layout only fits this fixed window size; the fixed border that follows
        ' keeps the user from resizing it.
        Me.StartPosition = FormStartPosition.CenterScreen

        ' Prevent window resizing
        Me.FormBorderStyle = FormBorderStyle.FixedSingle

        ' Add a label for instructions
        Dim labelCoordonnees As New Label()
        ' In label text a single ampersand is taken as a mnemonic marker, so each && displays as
        ' one ampersand; the same applies to the other labels that use &&.
        labelCoordonnees.Text = "Fill in with your latitude && longitude if you want to populate SP && LP columns."
        labelCoordonnees.Location = New System.Drawing.Point(10, 10)
        labelCoordonnees.Width = 650
        labelCoordonnees.Height = 30
        labelCoordonnees.ForeColor = Color.Black
        Me.Controls.Add(labelCoordonnees)

        ' DessinerAiguille derives the needle center and length from the 240 by 240 size set next,
        ' so changing that size rescales the needles with it.
        pictureBoxRosace.Location = New System.Drawing.Point(690, 35)
        pictureBoxRosace.Size = New System.Drawing.Size(240, 240)
        ' Image.FromFile resolves the name against the current directory and throws if the file is
        ' missing or not a readable image, which aborts construction of the whole form; rc.png
        ' further down is loaded the same way.
        pictureBoxRosace.Image = Image.FromFile("compas.png")
        pictureBoxRosace.SizeMode = PictureBoxSizeMode.StretchImage
        ' The Paint handler draws the two needles over the stretched compass picture each time the
        ' box repaints; it is the only place the needles are drawn, so they must be redrawn
        ' through Invalidate rather than drawn once.
        AddHandler pictureBoxRosace.Paint, AddressOf Me.PictureBoxRosace_Paint
        Me.Controls.Add(pictureBoxRosace)

        ' Add a label and a TextBox for latitude
        Dim labelLat As New Label()
        labelLat.Text = "Your latitude :"
        labelLat.Location = New System.Drawing.Point(10, 60)
        labelLat.Width = 150
        labelLat.Height = 50
        labelLat.ForeColor = Color.Black
        Me.Controls.Add(labelLat)

        ' The latitude box must be created before ChargerValeursSauvegardees runs, because that
        ' method may write the saved value into it, and the row loop later reads its text to
        ' decide whether SP and LP can be computed.
        mylat = New TextBox()
        mylat.Location = New System.Drawing.Point(160, 60)
        mylat.Width = 200
        mylat.Height = 50
        Me.Controls.Add(mylat)

        ' Add a label and a TextBox for longitude
        Dim labelLong As New Label()
        labelLong.Text = "Your longitude :"
        labelLong.Location = New System.Drawing.Point(10, 110)
        labelLong.Width = 150
        labelLong.Height = 50
        labelLong.ForeColor = Color.Black
        Me.Controls.Add(labelLong)

        ' Paired with mylat: both must be non-blank for headings to be computed, both in the
        ' constructor's row loop and in SauvegarderValeurs.
        mylong = New TextBox()
        mylong.Location = New System.Drawing.Point(160, 110)
        mylong.Width = 200
        mylong.Height = 50
        Me.Controls.Add(mylong)

        ' Add a button to save users coordinates in an xml file
        Dim saveButton As New System.Windows.Forms.Button()
        saveButton.Text = "Save"
        saveButton.Location = New System.Drawing.Point(400, 80)
        saveButton.Width = 80
        saveButton.Height = 50
        ' SaveButton_Click validates and stores the two coordinates, then recomputes SP and LP for
        ' every table row.
        AddHandler saveButton.Click, AddressOf SaveButton_Click
        Me.Controls.Add(saveButton)

        ' Add a label for instructions
        Dim labelOptional As New Label()
        labelOptional.Text = "You can search in the table below." + vbCrLf + "If you have previously entered your latitude and longitude, you can click on a line in " + vbCrLf + "the table and the compass needles will move to show you long && short path to use."
        labelOptional.Location = New System.Drawing.Point(10, 160)
        labelOptional.Width = 720
        labelOptional.Height = 80
        labelOptional.ForeColor = Color.Black
        Me.Controls.Add(labelOptional)

        ' Add a label and a TextBox for search
        Dim labelSearch As New Label()
        labelSearch.Text = "Filter the table :"
        labelSearch.Location = New System.Drawing.Point(10, 250)
        labelSearch.Width = 150
        labelSearch.Height = 30
        labelSearch.ForeColor = Color.Black
        Me.Controls.Add(labelSearch)

        ' The search box is positioned and wired here; its placeholder text is set before the
        ' handlers are attached, so this assignment does not yet reach TextBoxSearch_TextChanged.
        textBoxSearch.Location = New System.Drawing.Point(160, 250)
        textBoxSearch.Width = 200
        textBoxSearch.Height = 50
        ' This exact string is the placeholder: TextBoxSearch_GotFocus, TextBoxSearch_LostFocus
        ' and FiltrerEtAfficherResultats all compare against it literally, so a change here must
        ' be repeated in all of them.
        textBoxSearch.Text = "Type your search ..."
        AddHandler textBoxSearch.GotFocus, AddressOf TextBoxSearch_GotFocus
        AddHandler textBoxSearch.LostFocus, AddressOf TextBoxSearch_LostFocus
        ' TextChanged also fires when the focus handlers swap the placeholder in or out;
        ' FiltrerEtAfficherResultats treats both the empty string and the placeholder as no
        ' filter, so those swaps show the full table.
        AddHandler textBoxSearch.TextChanged, AddressOf TextBoxSearch_TextChanged
        Me.Controls.Add(textBoxSearch)

        ' Set up DataGridView
        dataGridView1.Location = New System.Drawing.Point(10, textBoxSearch.Bottom + 20)
        ' Only the grid's top follows the search box; its width and height are fixed numbers, and
        ' the footer controls placed at y 720 do not move with it.
        dataGridView1.Width = 950
        dataGridView1.Height = 400
        ' Read-only with no new-row line, so every grid row maps to a DataTable row, SP and LP
        ' only change through SaveButton_Click, and DataGridView1_CellClick never lands on an
        ' empty new-row line.
        dataGridView1.ReadOnly = True ' Set ReadOnly to True
        dataGridView1.AllowUserToAddRows = False
        Me.Controls.Add(dataGridView1)

        ' Add a LinkLabel for copyright
        Dim linkLabelCopyright As New LinkLabel()
        linkLabelCopyright.Text = "The latitude and longitude of the divisions are those of their geographic center." + vbCrLf + "Updates for that freeware are available at www.updates.example/software/" + vbCrLf + "Free use for Sample Radio Club members and all other DX groups."
        linkLabelCopyright.Location = New System.Drawing.Point(10, 720)
        linkLabelCopyright.Width = 670
        linkLabelCopyright.Height = 70
        linkLabelCopyright.ForeColor = Color.Black
        Dim linkText As String = " www.updates.example/software/"
        ' linkText starts with a space so IndexOf finds the address where it follows a space, and
        ' the + 1 steps past that space, while the length is that of the address without it. If
        ' the label text stops containing linkText, IndexOf returns -1 and the link area starts at
        ' position 0 instead.
        Dim linkStartIndex As Integer = linkLabelCopyright.Text.IndexOf(linkText) + 1
        Dim linkLength As Integer = "www.updates.example/software/".Length
        linkLabelCopyright.LinkArea = New LinkArea(linkStartIndex, linkLength)
        linkLabelCopyright.LinkBehavior = LinkBehavior.HoverUnderline
        ' Clicking the marked part opens the page through LinkLabelCopyright_LinkClicked.
        AddHandler linkLabelCopyright.LinkClicked, AddressOf LinkLabelCopyright_LinkClicked
        Me.Controls.Add(linkLabelCopyright)


        pictureBoxRc.Location = New System.Drawing.Point(700, 720)
        pictureBoxRc.Size = New System.Drawing.Size(225, 47)
        pictureBoxRc.Image = Image.FromFile("rc.png")
        pictureBoxRc.SizeMode = PictureBoxSizeMode.StretchImage ' Utilisez StretchImage pour ajuster l'image à la taille du PictureBox
        Me.Controls.Add(pictureBoxRc)

        ' Add a label for copyright notice
        Dim labelDev As New Label()
        labelDev.Text = "Code by 00 ZZ 000 Operator"
        labelDev.Location = New System.Drawing.Point(700, 770)
        labelDev.Width = 400
        labelDev.ForeColor = Color.Black
        Me.Controls.Add(labelDev)

        Dim linkDonate As New LinkLabel()
        linkDonate.Text = "Donate"
        linkDonate.Location = New System.Drawing.Point(700, 790)
        linkDonate.Width = 250
        linkDonate.LinkBehavior = LinkBehavior.HoverUnderline
        ' Handle the LinkClicked event
        AddHandler linkDonate.LinkClicked, Sub(sender As Object, e As LinkLabelLinkClickedEventArgs)
                                               Dim startInfo As New ProcessStartInfo()
                                               ' UseShellExecute must be True so the operating
                                               ' system hands the address to the default browser;
                                               ' its default is False on .NET Core and later, where
                                               ' Process.Start would instead try to run the address
                                               ' as a program and throw. The handler is an inline
                                               ' lambda, so it cannot be detached by name.
                                               startInfo.UseShellExecute = True
                                               startInfo.FileName = "https://www.paypal.com/donate/?hosted_button_id=YOUR_BUTTON_ID"
                                               Process.Start(startInfo)
                                           End Sub
        Me.Controls.Add(linkDonate)

        ' Creation of the 2D list containing the information
        Dim tableau As New List(Of List(Of String))

        ' Each entry holds number, name, latitude and longitude, all as text; the coordinates use
        ' a dot as decimal separator because CalculerAzimut parses them with the invariant
        ' culture. The numbers have gaps, with no 7 or 295, so N° is a label and not a row
        ' position. The loop below appends SP and LP to each list, giving the six values in the
        ' DataTable's column order.
        tableau.Add(New List(Of String) From {"1", "Italy", "42.833302", "12.833300"})
        tableau.Add(New List(Of String) From {"2", "United States Of America", "38.000000", "-97.000000"})
        tableau.Add(New List(Of String) From {"3", "Brazil", "-10.000000", "-55.000000"})
        tableau.Add(New List(Of String) From {"4", "Argentina", "-34.000000", "-64.000000"})
        tableau.Add(New List(Of String) From {"5", "Venezuela", "8.000000", "-66.000000"})
        tableau.Add(New List(Of String) From {"6", "Colombia", "4.000000", "-72.000000"})
        tableau.Add(New List(Of String) From {"8", "Peru", "-10.000000", "-76.000000"})
        tableau.Add(New List(Of String) From {"9", "Canada", "60.000000", "-95.000000"})
        tableau.Add(New List(Of String) From {"10", "Mexico", "23.000000", "-102.000000"})
        tableau.Add(New List(Of String) From {"11", "Puerto Rico", "18.250000", "-66.500000"})
        tableau.Add(New List(Of String) From {"12", "Uruguay", "-33.000000", "-56.000000"})
        tableau.Add(New List(Of String) From {"13", "Germany", "51.000000", "9.000000"})
        tableau.Add(New List(Of String) From {"14", "France", "46.000000", "2.000000"})
        tableau.Add(New List(Of String) From {"15", "Switzerland", "47.000000", "8.000000"})
        tableau.Add(New List(Of String) From {"16", "Belgium", "50.833302", "4.000000"})
        tableau.Add(New List(Of String) From {"17", "Hawaiian Islands", "19.741755", "-155.844437"})
        tableau.Add(New List(Of String) From {"18", "Greece", "39.000000", "22.000000"})
        tableau.Add(New List(Of String) From {"19", "Netherlands", "52.500000", "5.750000"})
        tableau.Add(New List(Of String) From {"20", "Norway", "62.000000", "10.000000"})
        tableau.Add(New List(Of String) From {"21", "Sweden", "62.000000", "15.000000"})
        tableau.Add(New List(Of String) From {"22", "French Guyana", "4.933330", "-52.333328"})
        tableau.Add(New List(Of String) From {"23", "Jamaica", "18.250000", "-77.500000"})
        tableau.Add(New List(Of String) From {"24", "Panama", "9.000000", "-80.000000"})
        tableau.Add(New List(Of String) From {"25", "Japan", "36.000000", "138.000000"})
        tableau.Add(New List(Of String) From {"26", "England", "54.000000", "-2.000000"})
        tableau.Add(New List(Of String) From {"27", "Iceland", "65.000000", "-18.000000"})
        tableau.Add(New List(Of String) From {"28", "Honduras", "15.000000", "-86.500000"})
        tableau.Add(New List(Of String) From {"29", "Ireland", "53.000000", "-8.000000"})
        tableau.Add(New List(Of String) From {"30", "Spain", "40.000000", "-4.000000"})
        tableau.Add(New List(Of String) From {"31", "Portugal", "39.500000", "-8.000000"})
        tableau.Add(New List(Of String) From {"32", "Chile", "-30.000000", "-71.000000"})
        tableau.Add(New List(Of String) From {"33", "Alaska", "66.160507", "-153.369141"})
        tableau.Add(New List(Of String) From {"34", "Canary Islands", "28.291565", "-16.629129"})
        tableau.Add(New List(Of String) From {"35", "Austria", "47.333302", "13.333300"})
        tableau.Add(New List(Of String) From {"36", "San Marino", "43.766701", "12.416700"})
        tableau.Add(New List(Of String) From {"37", "Dominican Republic", "19.000000", "-70.666702"})
        tableau.Add(New List(Of String) From {"38", "Greenland", "72.000000", "-40.000000"})
        tableau.Add(New List(Of String) From {"39", "Angola", "-12.500000", "18.500000"})
        tableau.Add(New List(Of String) From {"40", "Liechtenstein", "47.166698", "9.533300"})
        tableau.Add(New List(Of String) From {"41", "New Zealand", "-41.000000", "174.000000"})
        tableau.Add(New List(Of String) From {"42", "Liberia", "6.500000", "-9.500000"})
        tableau.Add(New List(Of String) From {"43", "Australia", "-27.000000", "133.000000"})
        tableau.Add(New List(Of String) From {"44", "South Africa", "-29.000000", "24.000000"})
        tableau.Add(New List(Of String) From {"45", "Serbia", "44.787197", "20.457273"})
        tableau.Add(New List(Of String) From {"46", "East Germany", "51.000000", "9.000000"})
        tableau.Add(New List(Of String) From {"47", "Denmark", "56.000000", "10.000000"})
        tableau.Add(New List(Of String) From {"48", "Saudi Arabia", "25.000000", "45.000000"})
        tableau.Add(New List(Of String) From {"49", "Balearic Islands", "39.710358", "2.995140"})
        tableau.Add(New List(Of String) From {"50", "European Russia", "60.000000", "100.000000"})
        tableau.Add(New List(Of String) From {"51", "Andorra", "42.500000", "1.600000"})
        tableau.Add(New List(Of String) From {"52", "Faroe Islands", "62.000000", "-7.000000"})
        tableau.Add(New List(Of String) From {"53", "El Salvador", "13.833300", "-88.916702"})
        tableau.Add(New List(Of String) From {"54", "Luxembourg", "49.750000", "6.166700"})
        tableau.Add(New List(Of String) From {"55", "Gibraltar", "36.183300", "-5.366700"})
        tableau.Add(New List(Of String) From {"56", "Finland", "64.000000", "26.000000"})
        tableau.Add(New List(Of String) From {"57", "India", "20.000000", "77.000000"})
        tableau.Add(New List(Of String) From {"58", "East Malaysia", "2.500000", "112.500000"})
        tableau.Add(New List(Of String) From {"59", "Dodecanese Islands", "36.196632", "27.971886"})
        tableau.Add(New List(Of String) From {"60", "Hong Kong", "22.250000", "114.166702"})
        tableau.Add(New List(Of String) From {"61", "Ecuador", "-2.000000", "-77.500000"})
        tableau.Add(New List(Of String) From {"62", "Guam Island", "13.466700", "144.783295"})
        tableau.Add(New List(Of String) From {"63", "St. Helena Island", "-15.933300", "-5.700000"})
        tableau.Add(New List(Of String) From {"64", "Senegal", "14.000000", "-14.000000"})
        tableau.Add(New List(Of String) From {"65", "Sierra Leone", "8.500000", "-11.500000"})
        tableau.Add(New List(Of String) From {"66", "Mauritania", "20.000000", "-12.000000"})
        tableau.Add(New List(Of String) From {"67", "Paraguay", "-23.000000", "-58.000000"})
        tableau.Add(New List(Of String) From {"68", "Northern Ireland", "54.000000", "-2.000000"})
        tableau.Add(New List(Of String) From {"69", "Costa Rica", "10.000000", "-84.000000"})
        tableau.Add(New List(Of String) From {"70", "American Samoa Islands", "-13.583300", "-172.333298"})
        tableau.Add(New List(Of String) From {"71", "Midway Islands", "19.283300", "166.600006"})
        tableau.Add(New List(Of String) From {"72", "Guatemala", "15.500000", "-90.250000"})
        tableau.Add(New List(Of String) From {"73", "Suriname", "4.000000", "-56.000000"})
        tableau.Add(New List(Of String) From {"74", "Namibia", "-22.000000", "17.000000"})
        tableau.Add(New List(Of String) From {"75", "Azores Islands", "37.794594", "-25.506134"})
        tableau.Add(New List(Of String) From {"76", "Morocco", "32.000000", "-5.000000"})
        tableau.Add(New List(Of String) From {"77", "Ghana", "8.000000", "-2.000000"})
        tableau.Add(New List(Of String) From {"78", "Zambia", "-15.000000", "30.000000"})
        tableau.Add(New List(Of String) From {"79", "Philippine Islands", "13.000000", "122.000000"})
        tableau.Add(New List(Of String) From {"80", "Bolivia", "-17.000000", "-65.000000"})
        tableau.Add(New List(Of String) From {"81", "San Andres & Providencia", "4.000000", "-72.000000"})
        tableau.Add(New List(Of String) From {"82", "Guantanamo Bay", "38.000000", "-97.000000"})
        tableau.Add(New List(Of String) From {"83", "Tanzania", "-6.000000", "35.000000"})
        tableau.Add(New List(Of String) From {"84", "Ivory Coast", "8.000000", "-5.000000"})
        tableau.Add(New List(Of String) From {"85", "Zimbabwe", "-20.000000", "30.000000"})
        tableau.Add(New List(Of String) From {"86", "Nepal", "28.000000", "84.000000"})
        tableau.Add(New List(Of String) From {"87", "Yemen", "15.000000", "48.000000"})
        tableau.Add(New List(Of String) From {"88", "Cuba", "21.500000", "-80.000000"})
        tableau.Add(New List(Of String) From {"89", "Nigeria", "10.000000", "8.000000"})
        tableau.Add(New List(Of String) From {"90", "Crete Island", "39.000000", "22.000000"})
        tableau.Add(New List(Of String) From {"91", "Indonesia", "-5.000000", "120.000000"})
        tableau.Add(New List(Of String) From {"92", "Libya", "25.000000", "17.000000"})
        tableau.Add(New List(Of String) From {"93", "Malta", "35.833302", "14.583300"})
        tableau.Add(New List(Of String) From {"94", "United Arab Emirates", "24.000000", "54.000000"})
        tableau.Add(New List(Of String) From {"95", "Mongolia", "46.000000", "105.000000"})
        tableau.Add(New List(Of String) From {"96", "Tonga Islands", "-20.000000", "-175.000000"})
        tableau.Add(New List(Of String) From {"97", "Israel", "31.500000", "34.750000"})
        tableau.Add(New List(Of String) From {"98", "Singapore", "1.366700", "103.800003"})
        tableau.Add(New List(Of String) From {"99", "Fiji Islands", "-18.000000", "175.000000"})
        tableau.Add(New List(Of String) From {"100", "Korea", "37.000000", "127.500000"})
        tableau.Add(New List(Of String) From {"101", "Papua - New Guinea", "-6.000000", "147.000000"})
        tableau.Add(New List(Of String) From {"102", "Kuwait", "29.337500", "47.658100"})
        tableau.Add(New List(Of String) From {"103", "Haiti", "19.000000", "-72.416702"})
        tableau.Add(New List(Of String) From {"104", "Corsica", "42.039600", "9.012900"})
        tableau.Add(New List(Of String) From {"105", "Botswana", "-22.000000", "24.000000"})
        tableau.Add(New List(Of String) From {"106", "Ceuta & Melilla", "35.292522", "-2.936471"})
        tableau.Add(New List(Of String) From {"107", "Monaco", "43.733299", "7.400000"})
        tableau.Add(New List(Of String) From {"108", "Scotland", "54.000000", "-2.000000"})
        tableau.Add(New List(Of String) From {"109", "Hungary", "47.000000", "20.000000"})
        tableau.Add(New List(Of String) From {"110", "Cyprus", "35.000000", "33.000000"})
        tableau.Add(New List(Of String) From {"111", "Jordan", "31.000000", "36.000000"})
        tableau.Add(New List(Of String) From {"112", "Lebanon", "33.833302", "35.833302"})
        tableau.Add(New List(Of String) From {"113", "West Malaysia", "2.500000", "112.500000"})
        tableau.Add(New List(Of String) From {"114", "Pakistan", "30.000000", "70.000000"})
        tableau.Add(New List(Of String) From {"115", "Qatar", "25.500000", "51.250000"})
        tableau.Add(New List(Of String) From {"116", "Turkey", "39.000000", "35.000000"})
        tableau.Add(New List(Of String) From {"117", "Egypt", "27.000000", "30.000000"})
        tableau.Add(New List(Of String) From {"118", "The Gambia", "13.466700", "-16.566700"})
        tableau.Add(New List(Of String) From {"119", "Madeira Island", "32.748795", "-16.990049"})
        tableau.Add(New List(Of String) From {"120", "Antigua & Barbuda Isl", "17.049999", "-61.799999"})
        tableau.Add(New List(Of String) From {"121", "The Bahamas", "24.250000", "-76.000000"})
        tableau.Add(New List(Of String) From {"122", "Barbados Island", "13.166700", "-59.533298"})
        tableau.Add(New List(Of String) From {"123", "Bermuda Island", "32.333302", "-64.750000"})
        tableau.Add(New List(Of String) From {"124", "Amsterdam & St. Paul Isl", "-38.300076", "77.541000"})
        tableau.Add(New List(Of String) From {"125", "Cayman Islands", "19.500000", "-80.500000"})
        tableau.Add(New List(Of String) From {"126", "Nicaragua", "13.000000", "-85.000000"})
        tableau.Add(New List(Of String) From {"127", "Virgin Islands", "18.500000", "-64.500000"})
        tableau.Add(New List(Of String) From {"128", "British Virgin Isl.", "18.500000", "-64.500000"})
        tableau.Add(New List(Of String) From {"129", "Macquarie Islands", "-27.000000", "133.000000"})
        tableau.Add(New List(Of String) From {"130", "Norfolk Islands", "-29.033300", "167.949997"})
        tableau.Add(New List(Of String) From {"131", "Guyana", "5.000000", "-59.000000"})
        tableau.Add(New List(Of String) From {"132", "Marshall Islands", "9.000000", "168.000000"})
        tableau.Add(New List(Of String) From {"133", "Marianas Islands", "15.200000", "145.750000"})
        tableau.Add(New List(Of String) From {"134", "Republic Of Palau", "7.514980", "134.582520"})
        tableau.Add(New List(Of String) From {"135", "Solomon Islands", "-8.000000", "159.000000"})
        tableau.Add(New List(Of String) From {"136", "Martinique Island", "14.641500", "-61.024200"})
        tableau.Add(New List(Of String) From {"137", "Isle Of Man", "54.230000", "-4.550000"})
        tableau.Add(New List(Of String) From {"138", "Vatican City State", "42.833302", "12.833300"})
        tableau.Add(New List(Of String) From {"139", "Southern Yemen", "15.000000", "48.000000"})
        tableau.Add(New List(Of String) From {"140", "Antarctica", "-90.000000", "0.000000"})
        tableau.Add(New List(Of String) From {"141", "St. Pierre & Miquelon", "46.885201", "-56.315899"})
        tableau.Add(New List(Of String) From {"142", "Lesotho", "-29.500000", "28.500000"})
        tableau.Add(New List(Of String) From {"143", "St. Lucia Island", "13.883300", "-61.133301"})
        tableau.Add(New List(Of String) From {"144", "Easter Island", "-30.000000", "-71.000000"})
        tableau.Add(New List(Of String) From {"145", "Galapagos Islands", "-2.000000", "-77.500000"})
        tableau.Add(New List(Of String) From {"146", "Algeria", "28.000000", "3.000000"})
        tableau.Add(New List(Of String) From {"147", "Tunisia", "34.000000", "9.000000"})
        tableau.Add(New List(Of String) From {"148", "Ascension Island", "-15.933300", "-5.700000"})
        tableau.Add(New List(Of String) From {"149", "Laccadive Islands", "20.000000", "77.000000"})
        tableau.Add(New List(Of String) From {"150", "Bahrain", "26.000000", "50.549999"})
        tableau.Add(New List(Of String) From {"151", "Iraq", "33.000000", "44.000000"})
        tableau.Add(New List(Of String) From {"152", "Maldives Islands", "3.250000", "73.000000"})
        tableau.Add(New List(Of String) From {"153", "Thailand", "15.000000", "100.000000"})
        tableau.Add(New List(Of String) From {"154", "Iran", "32.000000", "53.000000"})
        tableau.Add(New List(Of String) From {"155", "Taiwan", "23.500000", "121.000000"})
        tableau.Add(New List(Of String) From {"156", "Cameroon", "6.000000", "12.000000"})
        tableau.Add(New List(Of String) From {"157", "Montserrat Island", "16.750000", "-62.200001"})
        tableau.Add(New List(Of String) From {"158", "Trinidad & Tobago Isl", "11.000000", "-61.000000"})
        tableau.Add(New List(Of String) From {"159", "Somali Republic", "8.000000", "38.000000"})
        tableau.Add(New List(Of String) From {"160", "Sudan", "15.000000", "30.000000"})
        tableau.Add(New List(Of String) From {"161", "Poland", "52.000000", "20.000000"})
        tableau.Add(New List(Of String) From {"162", "Democratic Republic Of Congo", "-2.851960", "23.012548"})
        tableau.Add(New List(Of String) From {"163", "Wales", "54.000000", "-2.000000"})
        tableau.Add(New List(Of String) From {"164", "Togo Republic", "8.000000", "1.166700"})
        tableau.Add(New List(Of String) From {"165", "Sardinia", "40.078072", "9.283447"})
        tableau.Add(New List(Of String) From {"166", "St. Maarten, Saba & St.Eustatius", "18.030001", "-63.070000"})
        tableau.Add(New List(Of String) From {"167", "Jersey Island", "49.209999", "-2.130000"})
        tableau.Add(New List(Of String) From {"168", "Mauritius Islands", "-20.283300", "57.549999"})
        tableau.Add(New List(Of String) From {"169", "Guernsey Island", "49.500000", "-2.560000"})
        tableau.Add(New List(Of String) From {"170", "Burkina Faso", "13.000000", "-2.000000"})
        tableau.Add(New List(Of String) From {"171", "Svalbard Islands", "78.000000", "20.000000"})
        tableau.Add(New List(Of String) From {"172", "New Caledonia", "-21.500000", "165.500000"})
        tableau.Add(New List(Of String) From {"173", "Reunion Island", "-21.100000", "55.599998"})
        tableau.Add(New List(Of String) From {"174", "Uganda", "1.000000", "32.000000"})
        tableau.Add(New List(Of String) From {"175", "Chad Republic", "15.000000", "19.000000"})
        tableau.Add(New List(Of String) From {"176", "Central African Republic", "7.000000", "21.000000"})
        tableau.Add(New List(Of String) From {"177", "Sri Lanka", "7.000000", "81.000000"})
        tableau.Add(New List(Of String) From {"178", "Bulgaria", "43.000000", "25.000000"})
        tableau.Add(New List(Of String) From {"179", "Czechoslovakia", "49.750000", "15.500000"})
        tableau.Add(New List(Of String) From {"180", "Oman", "21.000000", "57.000000"})
        tableau.Add(New List(Of String) From {"181", "Syria", "35.000000", "38.000000"})
        tableau.Add(New List(Of String) From {"182", "Republic Of Guinea", "11.000000", "-10.000000"})
        tableau.Add(New List(Of String) From {"183", "Benin", "9.500000", "2.250000"})
        tableau.Add(New List(Of String) From {"184", "Burundi", "-3.500000", "30.000000"})
        tableau.Add(New List(Of String) From {"185", "Comoros Islands", "-12.166700", "44.250000"})
        tableau.Add(New List(Of String) From {"186", "Djibouti", "11.500000", "43.000000"})
        tableau.Add(New List(Of String) From {"187", "Kenya", "1.000000", "38.000000"})
        tableau.Add(New List(Of String) From {"188", "Malagasy Republic", "-20.000000", "47.000000"})
        tableau.Add(New List(Of String) From {"189", "Mayotte Island", "-12.833300", "45.166698"})
        tableau.Add(New List(Of String) From {"190", "Seychelles Islands", "-4.583300", "55.666698"})
        tableau.Add(New List(Of String) From {"191", "Kingdom of Eswatini", "-26.500000", "31.500000"})
        tableau.Add(New List(Of String) From {"192", "Cocos Islands", "5.528228", "-87.057426"})
        tableau.Add(New List(Of String) From {"193", "Keeling Islands", "-12.170874", "96.841736"})
        tableau.Add(New List(Of String) From {"194", "Dominica Island", "15.416700", "-61.333302"})
        tableau.Add(New List(Of String) From {"195", "Grenada Island", "12.116700", "-61.666698"})
        tableau.Add(New List(Of String) From {"196", "Guadeloupe Islands", "16.250000", "-61.583302"})
        tableau.Add(New List(Of String) From {"197", "Vanuatu Islands", "-16.000000", "167.000000"})
        tableau.Add(New List(Of String) From {"198", "Falkland Islands", "-51.750000", "-59.000000"})
        tableau.Add(New List(Of String) From {"199", "Equatorial Guinea", "2.000000", "10.000000"})
        tableau.Add(New List(Of String) From {"200", "South Shetland Islands", "54.000000", "-2.000000"})
        tableau.Add(New List(Of String) From {"201", "French Polynesia", "-17.687408", "-149.372925"})
        tableau.Add(New List(Of String) From {"202", "Bhutan", "27.500000", "90.500000"})
        tableau.Add(New List(Of String) From {"203", "China", "35.000000", "105.000000"})
        tableau.Add(New List(Of String) From {"204", "Mozambique", "-18.250000", "35.000000"})
        tableau.Add(New List(Of String) From {"205", "Republic Of Cape Verde", "16.000000", "-24.000000"})
        tableau.Add(New List(Of String) From {"206", "Ethiopia", "8.000000", "38.000000"})
        tableau.Add(New List(Of String) From {"207", "St. Martin Island", "18.073099", "-63.082199"})
        tableau.Add(New List(Of String) From {"208", "Glorieuses Islands", "72.000000", "-40.000000"})
        tableau.Add(New List(Of String) From {"209", "Juan De Nova Island", "-17.054195", "42.724716"})
        tableau.Add(New List(Of String) From {"210", "Wallis & Futuna Islands", "-13.300000", "-176.199997"})
        tableau.Add(New List(Of String) From {"211", "Jan Mayen Island", "78.000000", "20.000000"})
        tableau.Add(New List(Of String) From {"212", "Aland Islands", "60.178524", "19.915609"})
        tableau.Add(New List(Of String) From {"213", "Market Reef", "64.000000", "26.000000"})
        tableau.Add(New List(Of String) From {"214", "Congo Republic", "0.000000", "25.000000"})
        tableau.Add(New List(Of String) From {"215", "Gabon Republic", "-1.000000", "11.750000"})
        tableau.Add(New List(Of String) From {"216", "Mali", "17.000000", "-4.000000"})
        tableau.Add(New List(Of String) From {"217", "Christmas Island", "-10.500000", "105.666702"})
        tableau.Add(New List(Of String) From {"218", "Belize", "17.250000", "-88.750000"})
        tableau.Add(New List(Of String) From {"219", "Anguilla Island", "18.250000", "-63.166698"})
        tableau.Add(New List(Of String) From {"220", "St. Vincent Island", "13.250000", "-61.200001"})
        tableau.Add(New List(Of String) From {"221", "South Orkney Islands", "54.000000", "-2.000000"})
        tableau.Add(New List(Of String) From {"222", "South Sandwich Islands", "-54.500000", "-37.000000"})
        tableau.Add(New List(Of String) From {"223", "Western Samoa Islands", "-13.583300", "-172.333298"})
        tableau.Add(New List(Of String) From {"224", "Western Kiribati", "1.416700", "173.000000"})
        tableau.Add(New List(Of String) From {"225", "Brunei", "4.500000", "114.666702"})
        tableau.Add(New List(Of String) From {"226", "Malawi", "-13.500000", "34.000000"})
        tableau.Add(New List(Of String) From {"227", "Rwanda", "-2.000000", "30.000000"})
        tableau.Add(New List(Of String) From {"228", "Chagos Islands", "-6.000000", "71.500000"})
        tableau.Add(New List(Of String) From {"229", "Heard Island", "-53.099998", "72.516701"})
        tableau.Add(New List(Of String) From {"230", "Federated States Of Micronesia", "6.916700", "158.250000"})
        tableau.Add(New List(Of String) From {"231", "St. Peter & St. Paul Rock", "-10.000000", "-55.000000"})
        tableau.Add(New List(Of String) From {"232", "Aruba Island", "12.500000", "-69.966698"})
        tableau.Add(New List(Of String) From {"233", "Romania", "46.000000", "25.000000"})
        tableau.Add(New List(Of String) From {"234", "Afghanistan", "33.000000", "65.000000"})
        tableau.Add(New List(Of String) From {"235", "Geneva", "47.000000", "8.000000"})
        tableau.Add(New List(Of String) From {"236", "Bangladesh", "24.000000", "90.000000"})
        tableau.Add(New List(Of String) From {"237", "Union Of Myanmar", "22.000000", "98.000000"})
        tableau.Add(New List(Of String) From {"238", "Cambodia", "13.000000", "105.000000"})
        tableau.Add(New List(Of String) From {"239", "Laos", "18.000000", "105.000000"})
        tableau.Add(New List(Of String) From {"240", "Macao", "22.166700", "113.550003"})
        tableau.Add(New List(Of String) From {"241", "Spratly Island", "35.000000", "105.000000"})
        tableau.Add(New List(Of String) From {"242", "Vietnam", "16.000000", "106.000000"})
        tableau.Add(New List(Of String) From {"243", "Gleam & St.Brandon Isl", "-20.283300", "57.549999"})
        tableau.Add(New List(Of String) From {"244", "Pagalu Island", "2.000000", "10.000000"})
        tableau.Add(New List(Of String) From {"245", "Niger Republic", "16.000000", "8.000000"})
        tableau.Add(New List(Of String) From {"246", "Sao Tome & Principe Isl", "1.000000", "7.000000"})
        tableau.Add(New List(Of String) From {"247", "Navassa Island", "19.283300", "166.600006"})
        tableau.Add(New List(Of String) From {"248", "Turks & Caicos Islands", "21.750000", "-71.583298"})
        tableau.Add(New List(Of String) From {"249", "Northern Cook Islands", "-21.233299", "-159.766693"})
        tableau.Add(New List(Of String) From {"250", "Cook Islands", "-21.233299", "-159.766693"})
        tableau.Add(New List(Of String) From {"251", "Albania", "41.000000", "20.000000"})
        tableau.Add(New List(Of String) From {"252", "Revillagigedo Islands", "23.000000", "-102.000000"})
        tableau.Add(New List(Of String) From {"253", "Andaman & Nicobar Island", "20.000000", "77.000000"})
        tableau.Add(New List(Of String) From {"254", "Mount Athos", "6.500000", "-9.500000"})
        tableau.Add(New List(Of String) From {"255", "Kerguelen Islands", "-49.394798", "69.354401"})
        tableau.Add(New List(Of String) From {"256", "Prince Edward & Marion Islands", "60.000000", "-95.000000"})
        tableau.Add(New List(Of String) From {"257", "Rodriguez Island", "-19.716667", "63.416668"})
        tableau.Add(New List(Of String) From {"258", "Tristan Da Cunha & Gough", "-15.933300", "-5.700000"})
        tableau.Add(New List(Of String) From {"259", "Tromelin Island", "-15.891668", "54.523540"})
        tableau.Add(New List(Of String) From {"260", "Baker & Howland Islands", "19.283300", "166.600006"})
        tableau.Add(New List(Of String) From {"261", "Chatham Islands", "-41.000000", "174.000000"})
        tableau.Add(New List(Of String) From {"262", "Johnston Island", "19.283300", "166.600006"})
        tableau.Add(New List(Of String) From {"263", "Kermadec Islands", "-41.000000", "174.000000"})
        tableau.Add(New List(Of String) From {"264", "Kingman Reef", "19.283300", "166.600006"})
        tableau.Add(New List(Of String) From {"265", "Central Kiribati", "1.416700", "173.000000"})
        tableau.Add(New List(Of String) From {"266", "Eastern Kiribati", "1.416700", "173.000000"})
        tableau.Add(New List(Of String) From {"267", "Kure Island", "38.000000", "-97.000000"})
        tableau.Add(New List(Of String) From {"268", "Lord Howe Islands", "-27.000000", "133.000000"})
        tableau.Add(New List(Of String) From {"269", "Mellish Reef", "-27.000000", "133.000000"})
        tableau.Add(New List(Of String) From {"270", "Minami Torishima Island", "36.000000", "138.000000"})
        tableau.Add(New List(Of String) From {"271", "Republic Of Nauru", "-0.533300", "166.916702"})
        tableau.Add(New List(Of String) From {"272", "Niue Island", "-19.033300", "-169.866699"})
        tableau.Add(New List(Of String) From {"273", "Jarvis & Palmyra Islands", "19.283300", "166.600006"})
        tableau.Add(New List(Of String) From {"274", "Pitcairn Island", "-24.700001", "-127.400002"})
        tableau.Add(New List(Of String) From {"275", "Tokelau Islands", "-9.000000", "-172.000000"})
        tableau.Add(New List(Of String) From {"276", "Tuvalu Islands", "-8.000000", "178.000000"})
        tableau.Add(New List(Of String) From {"277", "Sable Island", "54.000000", "-2.000000"})
        tableau.Add(New List(Of String) From {"278", "Wake Island", "19.283300", "166.600006"})
        tableau.Add(New List(Of String) From {"279", "Willis Islets", "19.283300", "166.600006"})
        tableau.Add(New List(Of String) From {"280", "Aves Island", "8.000000", "-66.000000"})
        tableau.Add(New List(Of String) From {"281", "Ogasawara Islands", "36.000000", "138.000000"})
        tableau.Add(New List(Of String) From {"282", "Auckland & Campbell Islands", "-41.000000", "174.000000"})
        tableau.Add(New List(Of String) From {"283", "St. Kitts & Nevis Island", "17.333300", "-62.750000"})
        tableau.Add(New List(Of String) From {"284", "St. Paul Island", "17.333300", "-62.750000"})
        tableau.Add(New List(Of String) From {"285", "Fernando De Noronha Islands", "11.000000", "-61.000000"})
        tableau.Add(New List(Of String) From {"286", "Juan Fernandez Islands", "11.000000", "-61.000000"})
        tableau.Add(New List(Of String) From {"287", "Malpelo Island", "4.000000", "-72.000000"})
        tableau.Add(New List(Of String) From {"288", "San Felix & San Ambrosio", "-30.000000", "-71.000000"})
        tableau.Add(New List(Of String) From {"289", "South Georgia Islands", "-54.500000", "-37.000000"})
        tableau.Add(New List(Of String) From {"290", "Trindade & Martim Vaz Islands", "-10.000000", "-55.000000"})
        tableau.Add(New List(Of String) From {"291", "Dhekelia & Akrotiri", "34.583332", "32.983330"})
        tableau.Add(New List(Of String) From {"292", "Abu-ail & Jabal-al-tair", "15.000000", "48.000000"})
        tableau.Add(New List(Of String) From {"293", "Guinea Bissau", "12.000000", "-15.000000"})
        tableau.Add(New List(Of String) From {"294", "Peter 1st Island", "-90.000000", "0.000000"})
        tableau.Add(New List(Of String) From {"296", "Clipperton Island", "10.284800", "-109.216202"})
        tableau.Add(New List(Of String) From {"297", "Bouvet Island", "-54.433300", "3.400000"})
        tableau.Add(New List(Of String) From {"298", "Crozet Islands", "-46.214169", "51.248528"})
        tableau.Add(New List(Of String) From {"299", "Desecheo Island", "18.250000", "-66.500000"})
        tableau.Add(New List(Of String) From {"300", "West Sahara-rio De Oro", "24.500000", "-13.000000"})
        tableau.Add(New List(Of String) From {"301", "Armenia", "40.000000", "45.000000"})
        tableau.Add(New List(Of String) From {"302", "Asiatic Russia", "60.000000", "100.000000"})
        tableau.Add(New List(Of String) From {"303", "Azerbaijan", "40.500000", "47.500000"})
        tableau.Add(New List(Of String) From {"304", "Estonia", "59.000000", "26.000000"})
        tableau.Add(New List(Of String) From {"305", "Franz Josef Land", "60.000000", "100.000000"})
        tableau.Add(New List(Of String) From {"306", "Georgia", "42.000000", "43.500000"})
        tableau.Add(New List(Of String) From {"307", "Kaliningradsk", "60.000000", "100.000000"})
        tableau.Add(New List(Of String) From {"308", "Kazakh", "48.000000", "68.000000"})
        tableau.Add(New List(Of String) From {"309", "Kyrgyzstan", "41.000000", "75.000000"})
        tableau.Add(New List(Of String) From {"310", "Latvia", "57.000000", "25.000000"})
        tableau.Add(New List(Of String) From {"311", "Lithuania", "56.000000", "24.000000"})
        tableau.Add(New List(Of String) From {"312", "Moldavia", "47.000000", "29.000000"})
        tableau.Add(New List(Of String) From {"313", "Tajikistan", "39.000000", "71.000000"})
        tableau.Add(New List(Of String) From {"314", "Turkoman", "40.000000", "60.000000"})
        tableau.Add(New List(Of String) From {"315", "Ukraine", "49.000000", "32.000000"})
        tableau.Add(New List(Of String) From {"316", "Uzbek", "41.000000", "64.000000"})
        tableau.Add(New List(Of String) From {"317", "Belarus", "53.893009", "27.567444"})
        tableau.Add(New List(Of String) From {"318", "Survey Military Of Malta", "35.833302", "14.583300"})
        tableau.Add(New List(Of String) From {"319", "United Nations New York", "38.000000", "-97.000000"})
        tableau.Add(New List(Of String) From {"320", "Banaba Island", "1.416700", "173.000000"})
        tableau.Add(New List(Of String) From {"321", "Conway Reef", "-6.000000", "71.500000"})
        tableau.Add(New List(Of String) From {"322", "Walvis Bay", "-22.000000", "17.000000"})
        tableau.Add(New List(Of String) From {"323", "Yemen Republic", "15.000000", "48.000000"})
        tableau.Add(New List(Of String) From {"324", "Penguin Islands", "-27.000000", "133.000000"})
        tableau.Add(New List(Of String) From {"325", "Rotuma Island", "-18.000000", "175.000000"})
        tableau.Add(New List(Of String) From {"326", "Malyj Vytsotskj", "64.000000", "26.000000"})
        tableau.Add(New List(Of String) From {"327", "Slovenia", "46.000000", "15.000000"})
        tableau.Add(New List(Of String) From {"328", "Croatia", "45.166698", "15.500000"})
        tableau.Add(New List(Of String) From {"329", "Czech Republic", "49.750000", "15.500000"})
        tableau.Add(New List(Of String) From {"330", "Slovak Republic", "48.666698", "19.500000"})
        tableau.Add(New List(Of String) From {"331", "Bosnia", "44.000000", "18.000000"})
        tableau.Add(New List(Of String) From {"332", "North Macedonia", "41.833302", "22.000000"})
        tableau.Add(New List(Of String) From {"333", "Eritrea", "15.000000", "39.000000"})
        tableau.Add(New List(Of String) From {"334", "North Korea", "40.000000", "127.000000"})
        tableau.Add(New List(Of String) From {"335", "Scarborough Reef", "35.000000", "105.000000"})
        tableau.Add(New List(Of String) From {"336", "Pratas Island", "35.000000", "105.000000"})
        tableau.Add(New List(Of String) From {"337", "Austral Islands", "-15.000000", "-140.000000"})
        tableau.Add(New List(Of String) From {"338", "Marquesas Islands", "-15.000000", "-140.000000"})
        tableau.Add(New List(Of String) From {"339", "Temotu", "-8.000000", "159.000000"})
        tableau.Add(New List(Of String) From {"340", "Palestina", "32.000000", "35.250000"})
        tableau.Add(New List(Of String) From {"341", "East Timor", "-8.550000", "125.516701"})
        tableau.Add(New List(Of String) From {"342", "Chesterfields Islands", "-21.500000", "165.500000"})
        tableau.Add(New List(Of String) From {"343", "Ducie Island", "-24.700001", "-127.400002"})
        tableau.Add(New List(Of String) From {"344", "Republic Of Montenegro", "42.000000", "19.000000"})
        tableau.Add(New List(Of String) From {"345", "Swains Island", "-14.333300", "-170.000000"})
        tableau.Add(New List(Of String) From {"346", "St. Barthelemy Island", "17.000000", "-62.833332"})
        tableau.Add(New List(Of String) From {"347", "Curacao", "12.169570", "-68.990021"})
        tableau.Add(New List(Of String) From {"348", "Sint Maarten", "18.038679", "-63.065418"})
        tableau.Add(New List(Of String) From {"349", "Saba & Sint-Eustatius", "17.299999", "-62.680000"})
        tableau.Add(New List(Of String) From {"350", "Bonaire", "12.201890", "-68.262383"})
        tableau.Add(New List(Of String) From {"351", "South Sudan", "4.859363", "31.571251"})
        tableau.Add(New List(Of String) From {"352", "Republic of Kosovo", "42.667542", "21.166191"})

        ' Create DataTable
        dataTable = New DataTable()
        ' N° is the only typed column (Integer), so the grid sorts it numerically; the other five
        ' default to String, which is why the filter converts every column to text before
        ' matching.
        Dim idColumn As New DataColumn("N°", GetType(Integer))
        dataTable.Columns.Add(idColumn)
        ' The names Name, Lat, Long, SP and LP are looked up as strings in the cell painter, the
        ' click handler, SaveButton_Click and InitialiserDataGridView, so renaming a column means
        ' updating those lookups too.
        dataTable.Columns.Add("Name")
        dataTable.Columns.Add("Lat")
        dataTable.Columns.Add("Long")
        dataTable.Columns.Add("SP")
        ' LP is added last, so the two headings appended to each list land in SP and LP by
        ' position.
        dataTable.Columns.Add("LP")

        ' Load saved values from XML file
        ChargerValeursSauvegardees()

        ' Add data to DataTable and calculate the azimuth for each row
        For Each ligne As List(Of String) In tableau
            ' A heading needs both boxes filled. At this point their text can only come from
            ' ChargerValeursSauvegardees, which writes them only after both values parse with the
            ' invariant culture, so CalculerAzimut's Double.Parse calls succeed on them; with no
            ' saved position both cells stay empty strings.
            If Not String.IsNullOrWhiteSpace(mylat.Text) AndAlso Not String.IsNullOrWhiteSpace(mylong.Text) Then
                ' For SP the row's coordinates go first and the user's second; with that order
                ' CalculerAzimutEntreCoordonnees returns the bearing from the user towards the
                ' row. Example: user at 0, 0 and a row at 0, 90 gives 90°E.
                Dim azimutDegreesSP As String = CalculerAzimut(ligne(2), ligne(3), mylat.Text, mylong.Text, False)
                ligne.Add(azimutDegreesSP)
            Else
                ligne.Add("")
            End If
            If Not String.IsNullOrWhiteSpace(mylat.Text) AndAlso Not String.IsNullOrWhiteSpace(mylong.Text) Then
                ' LP reverses the argument order, which CalculerAzimut with invertDirection True
                ' expects: the inverse function then takes the bearing from the user to the row
                ' and adds 180. For the same example the result is 270°W.
                Dim azimutDegreesLP As String = CalculerAzimut(mylat.Text, mylong.Text, ligne(2), ligne(3), True)
                ligne.Add(azimutDegreesLP)
            Else
                ligne.Add("")
            End If
            ' By now ligne holds six strings; only the number is checked before the row is added.
            Dim valeurTexte As String = ligne(0)
            Dim valeurEntiere As Integer
            If Integer.TryParse(valeurTexte, valeurEntiere) Then
                ' ligne holds strings, so the parsed number is written back as text, and the
                ' Integer-typed N° column converts it when the row is added. A row whose number
                ' does not parse is left out of the table.
                ligne(0) = valeurEntiere
                ' Rows.Add matches array items to columns by position, so the items must stay in
                ' N°, Name, Lat, Long, SP, LP order.
                dataTable.Rows.Add(ligne.ToArray())
            Else
                ' Error handling if conversion fails
                Console.WriteLine($"Error while converting '{valeurTexte}' as integer.")
            End If
        Next

        ' Initialize the DataGridView
        InitialiserDataGridView(dataTable)

        AddHandler dataGridView1.CellPainting, AddressOf Me.dataGridView1_CellPainting

    End Sub

    ' Procedure to define the behavior of the copyright LinkLabel
    Private Sub LinkLabelCopyright_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs)
        ' Open the web page when the user clicks on the LinkLabel
        Process.Start(New ProcessStartInfo("http://www.updates.example/software/") With {.UseShellExecute = True})
    End Sub

    ''' <summary>
    ''' Replaces the default drawing of the SP and LP header cells with centered text in blue and
    ''' red, the same colors PictureBoxRosace_Paint uses for the needles, so the headers also act as
    ''' a legend for them. Header cells come with RowIndex -1; every other cell, including all data
    ''' cells, keeps default painting because e.Handled stays False for it.
    ''' </summary>
    Private Sub dataGridView1_CellPainting(sender As Object, e As DataGridViewCellPaintingEventArgs) Handles dataGridView1.CellPainting
        ' Check if it's the CellPainting event for the header
        If e.RowIndex = -1 AndAlso (e.ColumnIndex = dataGridView1.Columns("SP").Index OrElse e.ColumnIndex = dataGridView1.Columns("LP").Index) Then
            ' Create a SolidBrush to fill the background of the cell
            Using cellBackBrush As New SolidBrush(e.CellStyle.BackColor)
                ' Create a Pen for the grid lines
                Using gridLinePen As New Pen(dataGridView1.GridColor)
                    ' Create a SolidBrush for the text
                    Using cellTextBrush As New SolidBrush(e.CellStyle.ForeColor)
                        ' Fill the background of the cell
                        e.Graphics.FillRectangle(cellBackBrush, e.CellBounds)

                        ' Draw the text in blue for the "SP" column and red for the "LP" column
                        If e.ColumnIndex = dataGridView1.Columns("SP").Index Then
                            ' The StringFormat centers the text both ways inside the cell bounds.
                            ' The header text is a fixed literal here, so renaming the column
                            ' would not change what is drawn.
                            e.Graphics.DrawString("SP", e.CellStyle.Font, Brushes.Blue, e.CellBounds, New StringFormat() With {.Alignment = StringAlignment.Center, .LineAlignment = StringAlignment.Center})
                        ElseIf e.ColumnIndex = dataGridView1.Columns("LP").Index Then
                            e.Graphics.DrawString("LP", e.CellStyle.Font, Brushes.Red, e.CellBounds, New StringFormat() With {.Alignment = StringAlignment.Center, .LineAlignment = StringAlignment.Center})
                        End If
                        ' Draw the grid lines for the cell
                        e.Graphics.DrawRectangle(gridLinePen, e.CellBounds.Left, e.CellBounds.Top, e.CellBounds.Width - 1, e.CellBounds.Height - 1)
                        ' Mark the event as handled
                        e.Handled = True
                    End Using
                End Using
            End Using
        End If
    End Sub

    ''' <summary>
    ''' Moves the needles to a clicked row. Header clicks arrive with RowIndex -1 and are ignored.
    ''' SP and LP texts look like 90°E, and splitting on the degree sign then parsing the part
    ''' before it gives 90. Empty cells, from a table filled without a known position, split to an
    ''' empty string that fails TryParse, so the previous needle angle is kept. With a filter
    ''' active, Rows(e.RowIndex) is still the visible row that was clicked.
    ''' </summary>
    Private Sub DataGridView1_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles dataGridView1.CellClick
        If e.RowIndex >= 0 Then
            Dim SP As String = dataGridView1.Rows(e.RowIndex).Cells("SP").Value.ToString()
            Dim LP As String = dataGridView1.Rows(e.RowIndex).Cells("LP").Value.ToString()
            Dim currentSPValue As Double
            If Double.TryParse(SP.Split("°"c)(0), currentSPValue) Then
                currentSP = currentSPValue
            End If
            Dim currentLPValue As Double
            If Double.TryParse(LP.Split("°"c)(0), currentLPValue) Then
                currentLP = currentLPValue
            End If
            ' Invalidate only schedules a repaint; PictureBoxRosace_Paint then reads the new
            ' currentSP and currentLP.
            pictureBoxRosace.Invalidate()
        End If
    End Sub

    ''' <summary>
    ''' Red is drawn second, so when both angles are equal, as at startup where both are 0, the red
    ''' needle covers the blue one.
    ''' </summary>
    Private Sub PictureBoxRosace_Paint(sender As Object, e As PaintEventArgs)
        ' Draw the hand for currentSP and currentLP
        DessinerAiguille(e.Graphics, currentSP, Pens.Blue)
        DessinerAiguille(e.Graphics, currentLP, Pens.Red)
    End Sub

    ''' <summary>
    ''' Draws one needle from the center of the compass box. Angle 0 points up and angles grow
    ''' clockwise, like compass headings: sine gives the x offset, and cosine is subtracted from y
    ''' because screen y grows downward. For the 240 by 240 box the center is 120, 120, the radius
    ''' 110 and the needle 100 pixels long, so 90 degrees ends at 220, 120 and 0 degrees at 120, 20.
    ''' </summary>
    Private Sub DessinerAiguille(g As Graphics, angle As Double, needlePen As Pen)
        ' Draw the hand with the specified angle and color
        ' Center of the circle
        Dim centerX As Integer = pictureBoxRosace.Width \ 2
        ' Integer division truncates, so an odd width or height puts the center on the lower
        ' pixel.
        Dim centerY As Integer = pictureBoxRosace.Height \ 2
        ' Maximum radius
        Dim maxRadius As Integer = Math.Min(centerX, centerY) - 10
        ' Needle length
        Dim needleLength As Integer = maxRadius - 10
        ' Convert the angle to radians
        Dim angleInRadians As Double = DegresVersRadians(angle)
        ' Calculate the coordinates of the end of the needle
        Dim needleEndX As Integer = CInt(centerX + needleLength * Math.Sin(angleInRadians))
        Dim needleEndY As Integer = CInt(centerY - needleLength * Math.Cos(angleInRadians))
        ' Draw the needle
        g.DrawLine(needlePen, centerX, centerY, needleEndX, needleEndY)
    End Sub


    ''' <summary>
    ''' Formats a heading as whole degrees followed by a sixteen-point direction, for example 90°E.
    ''' The four strings are parsed with the invariant culture, so they need a dot decimal
    ''' separator, and Double.Parse throws on text that does not parse; both callers pass either
    ''' table constants or user text that was validated first. With invertDirection False the first
    ''' pair is the target and the second the observer; with True the order is reversed and the
    ''' inverse function supplies the long-path heading.
    ''' </summary>
    Private Function CalculerAzimut(latPays As String, longPays As String, latUtilisateur As String, longUtilisateur As String, invertDirection As Boolean) As String
        ' Convert values to real values with a dot as decimal separator
        Dim latPaysDecimal As Double = Double.Parse(latPays, NumberStyles.Any, CultureInfo.InvariantCulture)
        Dim longPaysDecimal As Double = Double.Parse(longPays, NumberStyles.Any, CultureInfo.InvariantCulture)
        Dim latUtilisateurDecimal As Double = Double.Parse(latUtilisateur, NumberStyles.Any, CultureInfo.InvariantCulture)
        Dim longUtilisateurDecimal As Double = Double.Parse(longUtilisateur, NumberStyles.Any, CultureInfo.InvariantCulture)

        ' Calculate the azimuth
        Dim azimut As Double = CalculerAzimutEntreCoordonnees(latPaysDecimal, longPaysDecimal, latUtilisateurDecimal, longUtilisateurDecimal)
        ' Convert the azimuth to a direction
        Dim direction As String = ConvertirAzimutEnDirection(azimut)
        ' If the direction needs to be inverted, calculate the opposite direction
        If invertDirection Then
            ' Replaces both the azimuth and the direction computed above, so for the long path
            ' only the inverse result is returned. CInt in the return rounds to the nearest whole
            ' degree with exact halves going to the even number, so 90.5 prints as 90.
            azimut = CalculerAzimutEntreCoordonneesinverse(latPaysDecimal, longPaysDecimal, latUtilisateurDecimal, longUtilisateurDecimal)
            ' Convert the opposite azimuth to a direction
            direction = ConvertirAzimutEnDirection(azimut)
        End If
        ' Return the azimuth and the direction as text
        Return $"{CInt(azimut)}°{direction}"
    End Function

    ''' <summary>
    ''' Initial great-circle bearing from point 2 (observer) to point 1 (target), in degrees
    ''' clockwise from north. It is the bearing formula atan2(sin Δλ · cos φ1, cos φ2 · sin φ1 − sin
    ''' φ2 · cos φ1 · cos Δλ) with both arguments divided by cos φ1, which keeps the angle while
    ''' that cosine is positive. Example: point 2 at 0, 0 and point 1 at 0, 90 give atan2(1, 0),
    ''' which is 90 degrees, east.
    ''' </summary>
    Private Function CalculerAzimutEntreCoordonnees(lat1 As Double, long1 As Double, lat2 As Double, long2 As Double) As Double

        ' Convert values to radians
        Dim lat2Rad As Double = DegresVersRadians(lat2)
        Dim long2Rad As Double = DegresVersRadians(long2)
        Dim lat1Rad As Double = DegresVersRadians(lat1)
        Dim long1Rad As Double = DegresVersRadians(long1)
        ' Calculate the difference in longitude
        Dim deltaLong As Double = long1Rad - long2Rad
        ' Calculate the azimuth in radians
        Dim azimutRad As Double = Math.Atan2(Math.Sin(deltaLong), Math.Cos(lat2Rad) * Math.Tan(lat1Rad) - Math.Sin(lat2Rad) * Math.Cos(deltaLong))
        ' Convert the azimuth to degrees
        Dim azimutDegrees As Double = RadiansVersDegres(azimutRad)
        ' Adjust the range of the azimuth
        If azimutDegrees < 0 Then
            ' Atan2 returns −180 to 180 degrees; adding 360 to negatives turns, for example, −90
            ' (west) into 270, so the result is measured from 0 up to 360.
            azimutDegrees += 360
        End If
        ' Return the azimuth in degrees
        Return azimutDegrees
    End Function

    ''' <summary>
    ''' The same bearing formula with the roles swapped: point 1 is the observer and point 2 the
    ''' target, so CalculerAzimut, called with the user first, gets the bearing from the user to the
    ''' row. Adding 180 turns that into the opposite heading, which is the long path. Example: user
    ''' at 0, 0 and target at 0, 90 give 90, then 270; a raw −90 gives 90.
    ''' </summary>
    Private Function CalculerAzimutEntreCoordonneesinverse(lat1 As Double, long1 As Double, lat2 As Double, long2 As Double) As Double
        ' Convert values to radians
        Dim lat1Rad As Double = DegresVersRadians(lat1)
        Dim long1Rad As Double = DegresVersRadians(long1)
        Dim lat2Rad As Double = DegresVersRadians(lat2)
        Dim long2Rad As Double = DegresVersRadians(long2)
        ' Calculate the difference in longitude
        Dim deltaLong As Double = long2Rad - long1Rad
        ' Calculate the azimuth in radians
        Dim azimutRad As Double = Math.Atan2(Math.Sin(deltaLong), Math.Cos(lat1Rad) * Math.Tan(lat2Rad) - Math.Sin(lat1Rad) * Math.Cos(deltaLong))
        ' Convert the azimuth to degrees
        Dim azimutDegrees As Double = RadiansVersDegres(azimutRad)
        ' Adjust the range of the azimuth
        azimutDegrees += 180
        If azimutDegrees < 0 Then
            azimutDegrees += 360
        End If
        ' Return the azimuth in degrees
        Return azimutDegrees
    End Function

    ''' <summary>
    ''' Used both by the bearing math and by DessinerAiguille to turn a heading into needle
    ''' coordinates; 180 degrees gives π.
    ''' </summary>
    Private Function DegresVersRadians(angleDeg As Double) As Double
        ' Convert an angle from degrees to radians
        Return angleDeg * (Math.PI / 180.0)
    End Function

    ''' <summary>
    ''' Inverse of DegresVersRadians; atan2 results from −π to π come out as −180 to 180.
    ''' </summary>
    Private Function RadiansVersDegres(angleRad As Double) As Double
        ' Convert an angle from radians to degrees
        Return angleRad * (180.0 / Math.PI)
    End Function


    ''' <summary>
    ''' Maps a heading to one of sixteen 22.5-degree sectors, each centered on its point name. CInt
    ''' rounds to the nearest sector, exact halves going to the even index, and Mod 16 folds index
    ''' 16 back to N. Examples: 90 / 22.5 = 4 gives E; 350 / 22.5 ≈ 15.56 rounds to 16, which folds
    ''' to 0 and N; 33.75 / 22.5 = 1.5 rounds to 2, NE. Headings from 0 to 360 give an index from 0
    ''' to 15.
    ''' </summary>
    Private Function ConvertirAzimutEnDirection(azimut As Double) As String
        ' Convert azimuth to direction using the rose des vents
        Dim directions() As String = {"N", "NNE", "NE", "ENE", "E", "ESE", "SE", "SSE", "S", "SSW", "SW", "WSW", "W", "WNW", "NW", "NNW"}
        Dim index As Integer = CInt(azimut / 22.5) Mod 16
        Return directions(index)
    End Function


    ''' <summary>
    ''' Saves first and recomputes headings only after that, so the table is never refilled from
    ''' text that failed validation. An exception from writing the file is caught and only logged to
    ''' the console, leaving savedSuccessfully False. When validation fails, SauvegarderValeurs has
    ''' already shown its own message and this handler shows the general error after it.
    ''' </summary>
    Private Sub SaveButton_Click(sender As Object, e As EventArgs)
        Dim savedSuccessfully As Boolean = False
        Try
            savedSuccessfully = SauvegarderValeurs()
        Catch ex As Exception
            Console.WriteLine($"Error when saving value : {ex.Message}")
        End Try
        If savedSuccessfully Then
            For Each row As DataRow In dataTable.Rows
                ' Every row of the table is refilled, whatever the filter shows. Rows whose Lat
                ' or Long holds no value are skipped rather than passed to Double.Parse.
                If Not row.IsNull("Lat") AndAlso Not row.IsNull("Long") Then
                    Dim countryLat As String = row("Lat").ToString()
                    Dim countryLong As String = row("Long").ToString()
                    ' Uses the same comma-to-dot replacement as SauvegarderValeurs, so the
                    ' headings come from the text that was just validated.
                    row("SP") = CalculerAzimut(countryLat, countryLong, mylat.Text.Replace(",", "."), mylong.Text.Replace(",", "."), False)
                    ' The same argument swap as in the constructor: user first for the long path.
                    ' Writing into the DataRow updates the bound grid through the binding, with no
                    ' need to reassign DataSource.
                    row("LP") = CalculerAzimut(mylat.Text.Replace(",", "."), mylong.Text.Replace(",", "."), countryLat, countryLong, True)
                End If
            Next
            ' The needles are not moved here; currentSP and currentLP keep the last clicked values
            ' until a row is clicked again.
            AfficherMessage("Values saved successfully.", MessageBoxIcon.Information)
        Else
            AfficherMessage("Error saving values. Please check your latitude and longitude values.", MessageBoxIcon.Error)
        End If
    End Sub


    ''' <summary>
    ''' Validates the two text boxes and writes them to ConfigFilePath; True means the file was
    ''' written. A comma becomes a dot before parsing, so 48,85 is read as 48.85. The invariant
    ''' culture is read-only, so a writable clone is made before its separator is set. Values are
    ''' saved with ToString in that same culture, matching the invariant parse in
    ''' ChargerValeursSauvegardees. Exceptions from File.Create or serialization are not caught here
    ''' but in SaveButton_Click.
    ''' </summary>
    Private Function SauvegarderValeurs() As Boolean
        Dim culture As CultureInfo = CType(CultureInfo.InvariantCulture.Clone(), CultureInfo)
        ' Format values to have a dot as decimal separator
        culture.NumberFormat.NumberDecimalSeparator = "."
        ' Convert latitude and longitude values to string with specified format
        Dim latitudeStr As String = mylat.Text.Replace(",", ".")
        Dim longitudeStr As String = mylong.Text.Replace(",", ".")
        ' Check if the values are empty or null
        If String.IsNullOrWhiteSpace(latitudeStr) OrElse String.IsNullOrWhiteSpace(longitudeStr) Then
            ' Blank input shows its own message and returns False, which SaveButton_Click follows
            ' with its general error.
            AfficherMessage("Latitude and longitude cannot be empty.", MessageBoxIcon.Error)
            Return False
        End If
        ' Check if the entered values are numeric
        Dim latitudeDec As Double
        Dim longitudeDec As Double
        If Double.TryParse(latitudeStr, NumberStyles.Any, culture, latitudeDec) AndAlso Double.TryParse(longitudeStr, NumberStyles.Any, culture, longitudeDec) Then
            ' Create a new ConfigData instance
            Dim config As New ConfigData() With {
            .Latitude = latitudeDec.ToString(culture),
            .Longitude = longitudeDec.ToString(culture)
        }
            ' Serialize and write ConfigData object to XML file
            Dim serializer As New XmlSerializer(GetType(ConfigData))
            ' File.Create truncates an existing file, so each save replaces the previous position
            ' entirely.
            Using fileStream As FileStream = File.Create(ConfigFilePath)
                serializer.Serialize(fileStream, config)
            End Using
            Return True
        Else
            AfficherMessage("Latitude and longitude must be numeric values and decimal separator must be a point (.) and not a comma (,).", MessageBoxIcon.Error)
            Return False
        End If
    End Function

    ''' <summary>
    ''' Every dialog in the form goes through here and is captioned Information, whatever icon is
    ''' passed.
    ''' </summary>
    Private Sub AfficherMessage(message As String, icon As MessageBoxIcon)
        ' Display a message with the specified icon
        MessageBox.Show(message, "Information", MessageBoxButtons.OK, icon)
    End Sub

    ''' <summary>
    ''' Reads the saved position into mylat and mylong. It runs from the constructor before the
    ''' table is filled, so the first SP and LP values depend on it. Both values must parse with the
    ''' invariant culture before either box is written, so a file with one bad value leaves both
    ''' boxes blank. A missing file is skipped silently, and a malformed one only produces a console
    ''' line from the Catch.
    ''' </summary>
    Private Sub ChargerValeursSauvegardees()
        ' Check if the XML file exists
        If File.Exists(ConfigFilePath) Then
            Try
                Dim deserializer As New XmlSerializer(GetType(ConfigData))
                Using fileStream As FileStream = File.OpenRead(ConfigFilePath)
                    Dim config As ConfigData = CType(deserializer.Deserialize(fileStream), ConfigData)
                    Console.WriteLine($"Latitude: {config?.Latitude}")
                    Console.WriteLine($"Longitude: {config?.Longitude}")
                    If config IsNot Nothing Then
                        Dim latitudeDec As Double
                        Dim longitudeDec As Double
                        If Double.TryParse(config.Latitude, NumberStyles.Any, CultureInfo.InvariantCulture, latitudeDec) AndAlso
                       Double.TryParse(config.Longitude, NumberStyles.Any, CultureInfo.InvariantCulture, longitudeDec) Then
                            ' The stored text is copied as is, not the parsed Double, so the boxes
                            ' show exactly what was saved.
                            mylat.Text = config.Latitude
                            mylong.Text = config.Longitude
                        End If
                    Else
                        Console.WriteLine("ConfigData is null")
                    End If
                End Using
            Catch ex As Exception
                Console.WriteLine($"Error with XML file : {ex.Message}")
            End Try
        End If
    End Sub


    ''' <summary>
    ''' Binds the table and sets the column widths. Binding generates one grid column per DataColumn
    ''' with the same name, which is why the widths can be looked up by column name. With autosize
    ''' off the widths set here hold, except for the last column, LP, whose Fill mode makes it take
    ''' up the rest of the grid's width in place of the 125 set in the loop. The other five columns
    ''' total 735 pixels.
    ''' </summary>
    Private Sub InitialiserDataGridView(data As DataTable)
        ' Initialize the DataGridView
        dataGridView1.DataSource = data
        ' Disable automatic sizing of columns
        dataGridView1.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None

        ' Loop over columns to adjust the width of each column
        For Each column As DataColumn In data.Columns
            If column.ColumnName = "N°" Then
                dataGridView1.Columns(column.ColumnName).Width = 80 ' Width for N°
            ElseIf column.ColumnName = "Name" Then
                dataGridView1.Columns(column.ColumnName).Width = 280 ' Width for Name
            ElseIf column.ColumnName = "Lat" Then
                dataGridView1.Columns(column.ColumnName).Width = 125 ' Width for Lat
            ElseIf column.ColumnName = "Long" Then
                dataGridView1.Columns(column.ColumnName).Width = 125 ' Width for Long
            ElseIf column.ColumnName = "SP" Then
                dataGridView1.Columns(column.ColumnName).Width = 125 ' Width for SP
            ElseIf column.ColumnName = "LP" Then
                dataGridView1.Columns(column.ColumnName).Width = 125 ' Width for LP
            End If
        Next

        ' Adjust the width of the last column to occupy the remaining space
        Dim lastColumn As DataGridViewColumn = dataGridView1.Columns(dataGridView1.Columns.Count - 1)
        lastColumn.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill

    End Sub

    ''' <summary>
    ''' Trim means leading or trailing spaces never change the filter, so a term typed with spaces
    ''' around it searches for the bare word.
    ''' </summary>
    Private Sub TextBoxSearch_TextChanged(sender As Object, e As EventArgs)
        ' Get the search term from the TextBox
        Dim term As String = textBoxSearch.Text.Trim()
        ' Filter and display the results
        FiltrerEtAfficherResultats(term)
    End Sub

    ''' <summary>
    ''' Clearing the placeholder fires TextChanged, which with an empty term removes any filter.
    ''' </summary>
    Private Sub TextBoxSearch_GotFocus(sender As Object, e As EventArgs)
        ' Remove default text when the field gains focus
        If textBoxSearch.Text = "Type your search ..." Then
            textBoxSearch.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' A blank box gets the placeholder back; that also fires TextChanged, and
    ''' FiltrerEtAfficherResultats treats the placeholder as no filter, so the full table shows
    ''' again.
    ''' </summary>
    Private Sub TextBoxSearch_LostFocus(sender As Object, e As EventArgs)
        ' Reload default text when the field loses focus
        If String.IsNullOrWhiteSpace(textBoxSearch.Text) Then
            textBoxSearch.Text = "Type your search ..."
        End If
    End Sub

    ''' <summary>
    ''' Builds one RowFilter on the table's DefaultView, which the grid shows since it is bound to
    ''' the table. Each column is converted to text and tested with LIKE '%term%', and the tests are
    ''' joined with OR, so a row shows when any cell contains the term: it matches Italy by name,
    ''' and 12 matches the numbers 12, 112 and 120. DataTable comparisons are case-insensitive by
    ''' default, so italy also finds Italy. The Nothing check covers calls made before the
    ''' constructor creates the table.
    ''' </summary>
    Private Sub FiltrerEtAfficherResultats(termeRecherche As String)
        ' Check if the dataTable is initialized
        If dataTable IsNot Nothing Then
            ' Starting empty means a blank or placeholder term clears the filter instead of
            ' leaving the last one in place.
            Dim filtre As String = ""
            ' Check if the search term is not the default text
            If Not String.IsNullOrWhiteSpace(termeRecherche) AndAlso termeRecherche <> "Type your search ..." Then
                ' Escape single quotes so the term stays inside the string literal, and bracket the
                ' LIKE wildcards * and % and the opening bracket so they are matched as typed
                Dim termeEchappe As String = termeRecherche.Replace("'", "''").Replace("[", "[[]").Replace("*", "[*]").Replace("%", "[%]")
                ' Add each column to the filter using the LIKE operator, handling different data types
                For Each column As DataColumn In dataTable.Columns
                    ' OR is only inserted between tests, never before the first one.
                    If filtre <> "" Then
                        filtre &= " OR "
                    End If
                    ' Brackets around the name let N°, with its degree sign, be used as a column
                    ' identifier. For the term it the first test reads CONVERT([N°],
                    ' System.String) LIKE '%it%'.
                    filtre &= $"CONVERT([{column.ColumnName}], System.String) LIKE '%{termeEchappe}%'"
                Next
            End If
            ' Apply the filter to the DataTableView
            dataTable.DefaultView.RowFilter = filtre
        End If
    End Sub

End Class

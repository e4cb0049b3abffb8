Imports System.IO
Imports System.Xml
Public Class Form1
    Private Sub BtnConvert_Click(sender As Object, e As EventArgs) Handles BtnConvert.Click
        Try
            ' Read the Plan-G file
            Dim fileName As String = txtPlanGFile.Text

            ' Read the Situation file
            Dim situationFile As String = txtSituationFile.Text


            ' Extract stations from Plan-G
            Dim stations As List(Of String) = ExtractStationsFromPlanG(fileName)

            ' Read the Situation file
            Dim situationData As List(Of String) = ReadSituationFile(situationFile)

            ' Remove existing vehicle waypoints from Situation file
            situationData = RemoveVehicleWaypoints(situationData)

            ' Write the updated Situation file
            WriteSituationFile(situationFile, situationData, stations)

            ' Display the converted waypoints
            DisplayStations(stations)

            MessageBox.Show("Conversion completed successfully.")
        Catch ex As Exception
            ' A missing file, invalid XML or a situation file without [vehicle_own] ends here.
            MessageBox.Show("Conversion failed. " & ex.Message)
        End Try
    End Sub
    Private Function ExtractStationsFromPlanG(file As String) As List(Of String)
        Dim stations As List(Of String) = New List(Of String)()

        ' Load Plan-G file as XmlDocument
        Dim xmlDoc As XmlDocument = New XmlDocument()
        xmlDoc.Load(file)

        ' Find all Station elements
        Dim stationNodes As XmlNodeList = xmlDoc.SelectNodes("//Stations/Station")

        ' Extract stations from Plan-G XML
        For Each stationNode As XmlNode In stationNodes
            ' InnerText joins the text of all descendants without separators.
            stations.Add(stationNode.InnerText)
        Next

        Return stations
    End Function
    Private Function ReadSituationFile(file As String) As List(Of String)
        Dim situationData As List(Of String) = New List(Of String)()

        ' Read Situation file line by line
        Using reader As StreamReader = New StreamReader(file)
            Dim line As String = reader.ReadLine()

            ' The loop stops when ReadLine returns Nothing at end of file.
            While line IsNot Nothing
                situationData.Add(line)
                line = reader.ReadLine()
            End While
        End Using

        Return situationData
    End Function
    Private Function RemoveVehicleWaypoints(situationData As List(Of String)) As List(Of String)
        ' Remove existing vehicle waypoints from Situation file
        situationData.RemoveAll(Function(line) line.Trim().EndsWith("[vehicle_waypoint]"))

        Return situationData
    End Function
    Private Function ConvertStationsToVehicleWaypoints(stations As List(Of String)) As List(Of String)
        Dim vehicleWaypoints As List(Of String) = New List(Of String)()

        ' Convert stations to vehicle waypoints
        For Each station As String In stations
            Dim parts As String() = station.Split(vbTab)

            ' Only station texts that split into exactly three tab-separated fields become
            ' waypoints. Others are dropped without notice, so there can be fewer waypoints than
            ' stations.
            If parts.Length = 3 Then
                Dim longitude As String = parts(1)
                Dim latitude As String = parts(2)

                ' Latitude is written before longitude, the reverse of the station order. The
                ' values are copied as text, so "A\t10.5\t48.2" gives "48.2  10.5  0.100000
                ' [vehicle_waypoint]".
                Dim vehicleWaypoint As String = $"{latitude}  {longitude}  0.100000  [vehicle_waypoint]"
                vehicleWaypoints.Add(vehicleWaypoint)
            End If
        Next

        Return vehicleWaypoints
    End Function
    Private Sub WriteSituationFile(file As String, situationData As List(Of String), stations As List(Of String))
        ' Write the Situation file with vehicle waypoints inserted after [vehicle_own]
        Dim vehicleOwnLineIndex As Integer = -1

        ' Waypoints are rebuilt here from the stations, independent of the lines already in
        ' situationData.
        Dim vehicleWaypoints As List(Of String) = ConvertStationsToVehicleWaypoints(stations)

        ' Find the index of the [vehicle_own] line
        For i As Integer = 0 To situationData.Count - 1

            If (situationData(i).Contains("[vehicle_own]")) Then
                ' This points one past the match, so the [vehicle_own] line itself is copied
                ' before the waypoints. Only the first match counts, anywhere in the line.
                vehicleOwnLineIndex = i + 1
                Exit For
            End If
        Next

        ' If [vehicle_own] line not found, fail without writing
        If (vehicleOwnLineIndex = -1) Then
            ' The file stays unchanged, and the caller shows the error instead of success.
            Throw New InvalidDataException("Invalid situation file format. Unable to insert [vehicle waypoint] lines.")
        End If

        ' Create a new list with the inserted vehicle waypoints
        Dim updatedSituationData As List(Of String) = New List(Of String)()
        Dim startWriting As Boolean

        ' Write the contents of the Situation file, inserting vehicle waypoints after [vehicle_own]
        For i As Integer = 0 To vehicleOwnLineIndex - 1
            updatedSituationData.Add(situationData(i))
        Next

        ' Insert vehicle waypoints
        updatedSituationData.AddRange(vehicleWaypoints)

        ' Add the remaining lines after [vehicle_own]
        startWriting = False

        For i As Integer = vehicleOwnLineIndex To situationData.Count - 1

            ' Start writing the remaining lines once we encounter a [vehicle waypoint] line
            If (situationData(i).StartsWith("[vehicle_waypoint]")) Then
                startWriting = True
            End If

            ' Together with the check above, this keeps exactly the lines after the insertion
            ' point that do not start with "[vehicle_waypoint]". The test has no Trim, so indented
            ' tag lines are kept.
            If (Not startWriting OrElse startWriting AndAlso Not situationData(i).StartsWith("[vehicle_waypoint]")) Then
                updatedSituationData.Add(situationData(i))
            End If

        Next

        ' Write the updated Situation data to the file
        System.IO.File.WriteAllLines(file, updatedSituationData.ToArray())
    End Sub

    Private Sub BtnOpenPLG_Click(sender As Object, e As EventArgs) Handles BtnOpenPLG.Click
        Dim OpenTheDialogPLG = OpenPLG.ShowDialog()
        If OpenTheDialogPLG = Windows.Forms.DialogResult.OK Then
            txtPlanGFile.Text = OpenPLG.FileName
        End If

    End Sub

    Private Sub BtnVS_Click(sender As Object, e As EventArgs) Handles BtnVS.Click
        Dim OpenTheDialogVS = OpenTXT.ShowDialog()
        If OpenTheDialogVS = Windows.Forms.DialogResult.OK Then
            txtSituationFile.Text = OpenTXT.FileName
        End If

    End Sub
    ''' <summary>
    ''' Lists every extracted station, including those skipped during conversion.
    ''' </summary>
    Private Sub DisplayStations(stations As List(Of String))
        ' Display the converted waypoints in a text box
        TextBox1.Text = String.Join(Environment.NewLine, stations)

    End Sub


End Class

' Writes a zipped KML package: one archive holding the files of ImagesDirectory under images/,
' optional thumbnail and resized JPEG copies of each photo in PhotoPaths under thumbs/ and
' photos/, and a KML document named after the output file. Save drives the whole write. After the
' binary entries, it points the inherited outputStreamWriter at the archive and writes, in order,
' FileHeader, the per-photo thumbnail styles, the output of FileWriteLocations, and FileFooter.
' FileHeader defines the shared Style, StyleMap, folder and line styles by id. GetIconStyleID,
' GetFolderStyleID and GetLineStyleID return styleUrl elements that must name exactly those ids.
' The icon fields and PhotoResizePixels are set before Save, and LoadCancelled is polled during
' the photo loop so that a cancelled save deletes the partial file.
Imports System.IO
Imports System.Drawing
Imports System.Drawing.Imaging
Imports ICSharpCode.SharpZipLib.Zip
Imports ICSharpCode.SharpZipLib.Checksums

''' <summary>
''' Abstract base for KML-writing formats: it supplies Save, the header and footer and the style
''' definitions. The location output comes from FileWriteLocations and from inherited members such
''' as DeviceName, LoadCancelled and outputStreamWriter.
''' </summary>
Public MustInherit Class FileFormatKML
    Inherits FileFormatMarkupLanguage

#Region "Properties"
#Region "   Private Variables"
    ''' <summary>
    ''' The default icon for moving points is the transparent cross-hair map, so the marker is
    ''' nearly invisible until highlighted, when the map switches to the opaque active style.
    ''' </summary>
    Protected icoMoving As KMLIconStyleID = KMLIconStyleID.GrayCrossHairMouseOver
    Protected icoStopped As KMLIconStyleID = KMLIconStyleID.GreenBullsEye
    ''' <summary>
    ''' Field initializers run in declaration order, so these two copy the defaults of icoMoving and
    ''' icoStopped at construction. Being enum values, they do not follow later changes made through
    ''' IconMoving or IconStopped.
    ''' </summary>
    Protected icoNoFixMoving As KMLIconStyleID = icoMoving
    Protected icoNoFixStopped As KMLIconStyleID = icoStopped
    Protected icoPhoto As KMLIconStyleID = KMLIconStyleID.PurpleCamera

    ''' <summary>
    ''' Live only during Save: it is created over the output file there and closed in Save's Finally
    ''' block.
    ''' </summary>
    Protected ZipStream As ICSharpCode.SharpZipLib.Zip.ZipOutputStream
    ''' <summary>
    ''' Every file directly in this directory is copied into the archive under images/. Save passes
    ''' the value to Directory.GetFiles, so it must name an existing directory by then, otherwise
    ''' the save fails with a message box.
    ''' </summary>
    Protected ImagesDirectory As String = ""
    ''' <summary>
    ''' The order of this list sets both the order in which photos are written to the archive and
    ''' the order of their thumbnail styles in the KML; PhotoCount reports its length.
    ''' </summary>
    Protected PhotoPaths As New List(Of String)      'List of photo paths
    ''' <summary>
    ''' Rebuilt on each Save. It is keyed by photo path and each item is the value GetDateTime
    ''' returns for that photo, so a path listed twice is stored once.
    ''' </summary>
    Protected DatePictureTaken_PhotoPath As Collection

    ''' <summary>
    ''' Zero, the default, or any negative value makes Save skip the resized copies under photos/; a
    ''' positive value is passed to ResizeImage.
    ''' </summary>
    Protected iPhotoResizePixels As Integer = 0     'PhotoPixelSize as used for writing KML File (shrinking images)
    ''' <summary>
    ''' Passed to GetThumbnail when Save writes the thumbs/ entries.
    ''' </summary>
    Protected Const THUMB_PIXELS As Integer = 144   'Default size of the thumbnail image
    ''' <summary>
    ''' Save writes thumbs/thm_&lt;name&gt; entries only when this is True. GetPhotoThumbnailIcons
    ''' is still written whenever there is at least one photo.
    ''' </summary>
    Protected UseThumbnailAsPhotoIcon As Boolean = False    'Option to use thumbnail as the icon for all photo icons
#End Region
    ''' <summary>
    ''' Icon to use for Movement or Tracking
    ''' </summary>
    ''' <value></value>
    Public Property IconMoving() As FileFormatKML.KMLIconStyleID
        Get
            Return icoMoving
        End Get
        Set(ByVal value As FileFormatKML.KMLIconStyleID)
            icoMoving = value
        End Set
    End Property
    ''' <summary>
    ''' Icon to use for Movement or Tracking when no fix exists
    ''' </summary>
    ''' <value></value>
    Public Property IconMovingNoFix() As FileFormatKML.KMLIconStyleID
        Get
            Return icoNoFixMoving
        End Get
        Set(ByVal value As FileFormatKML.KMLIconStyleID)
            icoNoFixMoving = value
        End Set
    End Property
    ''' <summary>
    ''' Icon to use for when Stopped or Moment Change
    ''' </summary>
    ''' <value></value>
    Public Property IconStopped() As FileFormatKML.KMLIconStyleID
        Get
            Return icoStopped
        End Get
        Set(ByVal value As FileFormatKML.KMLIconStyleID)
            icoStopped = value
        End Set
    End Property
    ''' <summary>
    ''' Icon to use for when Stopped or Moment Change
    ''' </summary>
    ''' <value></value>
    Public Property IconStoppedNoFix() As FileFormatKML.KMLIconStyleID
        Get
            Return icoNoFixStopped
        End Get
        Set(ByVal value As FileFormatKML.KMLIconStyleID)
            icoNoFixStopped = value
        End Set
    End Property
    ''' <summary>
    ''' Icon to use for the Digital Camera Icons
    ''' </summary>
    ''' <value></value>
    Public Property IconPhoto() As FileFormatKML.KMLIconStyleID
        Get
            Return icoPhoto
        End Get
        Set(ByVal value As FileFormatKML.KMLIconStyleID)
            icoPhoto = value
        End Set
    End Property
    ''' <summary>
    ''' PhotoPixels size (larger side).  Used for resizing the photo thumbnail
    ''' </summary>
    ''' <value></value>
    Public Property PhotoResizePixels() As Integer
        Get
            Return iPhotoResizePixels
        End Get
        Set(ByVal value As Integer)
            iPhotoResizePixels = value
        End Set
    End Property

    ''' <summary>
    ''' Returns the total number of photos represented in the file
    ''' </summary>
    ''' <value></value>
    Public ReadOnly Property PhotoCount() As Integer
        Get
            ' Counts list entries, so a path added twice counts twice even though
            ' DatePictureTaken_PhotoPath keeps it once.
            Return PhotoPaths.Count
        End Get
    End Property
#End Region

#Region "Enumerations"
    ''' <summary>
    ''' Each value maps through GetFolderStyleID onto one of the four folder styles that FileHeader
    ''' emits.
    ''' </summary>
    Protected Enum KMLFolderStyleID As Integer
        Check = 0
        Radio = 1
        CheckOffOnly = 2
        CheckHideChildren = 3
    End Enum

    ''' <summary>
    ''' Numbering starts at 1, so an unset (zero) value matches no Case in GetIconStyleID and yields
    ''' an empty string, leaving the placemark without a styleUrl. Each named member has a StyleMap
    ''' defined in FileHeader.
    ''' </summary>
    Public Enum KMLIconStyleID As Integer
        GreenBullsEye = 1
        RedExclamation = 2
        RedExclamationMouseOver = 3
        YellowPushPin = 4
        GrayCrossHair = 5
        GrayCrossHairMouseOver = 6
        GreenCar = 7
        YellowDot = 8
        RedDot = 9
        PurpleCamera = 10
        Pushpin_Green = 11
        cone_walking = 12
        flag = 13
    End Enum

    ''' <summary>
    ''' Zero is RedLine here, so an unset value still maps to a visible line style.
    ''' </summary>
    Public Enum KMLLineSytleID As Integer
        RedLine = 0
        Invisible = 1
    End Enum
#End Region

#Region "Constructors"
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Both constructors only forward to the base class, and dataSource is handed on untouched.
    ''' </summary>
    Public Sub New(ByVal dataSource As Object)
        MyBase.New(dataSource)
    End Sub
#End Region

#Region "File Writing"
    ''' <summary>
    ''' Builds the whole archive in one pass. It returns True unless an exception was caught or the
    ''' photo loop saw LoadCancelled; errors are shown in a message box rather than rethrown.
    ''' Example: saving to trip.kmz with photos a.jpg and b.jpg and a positive PhotoResizePixels
    ''' yields the images/ files, photos/a.jpg, photos/b.jpg and trip.kml. It adds thumbs/thm_a.jpg
    ''' and thumbs/thm_b.jpg when UseThumbnailAsPhotoIcon is set.
    ''' </summary>
    Public Overrides Function Save(ByVal FileName As String) As Boolean
        Dim outputFileStream As FileStream = Nothing
        Dim photoStream As FileStream = Nothing
        Dim newImage As Image = Nothing
        Dim success As Boolean = True
        Dim photo As Image = Nothing

        Try
            ' An existing file is opened with Truncate so that no old bytes remain past the new
            ' end. CreateNew is used otherwise, which throws if the file appears between the check
            ' and the open.
            If File.Exists(FileName) Then
                outputFileStream = New FileStream(FileName, FileMode.Truncate, FileAccess.Write)
            Else
                outputFileStream = New FileStream(FileName, FileMode.CreateNew, FileAccess.Write)
            End If
            ' Every entry below is written through this stream; nothing is written to
            ' outputFileStream directly.
            ZipStream = New ICSharpCode.SharpZipLib.Zip.ZipOutputStream(outputFileStream)
            ' One Crc32 instance is reset and reused for each supporting image.
            Dim crc As New Crc32()

            'Add the supporting images to the archive
            Dim imageFiles As String() = Directory.GetFiles(ImagesDirectory)
            ' GetFiles lists only the top level, so files in subdirectories of ImagesDirectory are
            ' not included.
            For Each imageFile As String In imageFiles
                Dim imageInfo As New FileInfo(imageFile)
                Dim imageStream As FileStream = File.OpenRead(imageInfo.FullName)
                ' The upper bound is Length - 1, so the array holds exactly Length bytes, and an
                ' empty file gives an empty array and a zero-length entry. CInt limits this to
                ' lengths that fit in an Integer.
                Dim buffer(CInt(imageStream.Length - 1)) As Byte
                imageStream.Read(buffer, 0, buffer.Length)
                ' Only the file name is kept, placed under the images/ folder of the archive.
                Dim entry As New ZipEntry("images/" & imageInfo.Name)
                entry.DateTime = DateTime.Now
                ' Size and CRC are filled in before PutNextEntry so the entry header carries them
                ' up front. This works because the whole file is already in memory.
                entry.Size = imageStream.Length
                imageStream.Close()
                crc.Reset()
                crc.Update(buffer)
                entry.Crc = crc.Value
                ZipStream.PutNextEntry(entry)
                ZipStream.Write(buffer, 0, buffer.Length)
            Next

            'Add the photos (thumbnails and resized copies) to the archive
            DatePictureTaken_PhotoPath = New Collection
            ' Each photo is checked against LoadCancelled before any work. Returning False still
            ' runs Finally, which closes the streams and then deletes the partial file.
            For i As Integer = 0 To PhotoPaths.Count - 1
                If LoadCancelled Then Return False
                Dim photoPath As String = PhotoPaths(i)
                photoStream = New FileStream(photoPath, FileMode.Open, FileAccess.Read)
                ' The photo is read from its file: under Mono an image read from a stream holds no
                ' EXIF property items, so it would have no date taken. photoStream is closed only
                ' after both copies have been written.
                photo = Image.FromFile(photoPath)
                ' Collection.Add takes the item first and the key second, so the date is stored
                ' under the path. Without the Contains check, a repeated path would make Add throw
                ' a duplicate-key error and end the save.
                If Not DatePictureTaken_PhotoPath.Contains(photoPath) Then DatePictureTaken_PhotoPath.Add(GetDateTime(photo), photoPath)
                Dim photoInfo As New FileInfo(photoPath)
                If UseThumbnailAsPhotoIcon Then
                    newImage = GetThumbnail(photo, THUMB_PIXELS)
                    ZipStream.PutNextEntry(New ZipEntry("thumbs/thm_" & photoInfo.Name))
                    If newImage Is Nothing Then
                        photo.Save(ZipStream, ImageFormat.Jpeg)
                    Else
                        newImage.Save(ZipStream, ImageFormat.Jpeg)
                    End If
                End If
                ' The resized copy, or the original photo if ResizeImage returns Nothing, is saved
                ' under photos/ with the photo's file name. It is always encoded as JPEG, whatever
                ' the source format.
                If iPhotoResizePixels > 0 Then
                    If LoadCancelled Then Return False
                    ' The thumbnail from the block above is released before newImage is
                    ' reassigned, so it is not kept alive.
                    If newImage IsNot Nothing Then newImage.Dispose()
                    newImage = ResizeImage(photo, iPhotoResizePixels)
                    ZipStream.PutNextEntry(New ZipEntry("photos/" & photoInfo.Name))
                    If newImage Is Nothing Then
                        photo.Save(ZipStream, ImageFormat.Jpeg)
                    Else
                        newImage.Save(ZipStream, ImageFormat.Jpeg)
                    End If
                End If
                ' Both copies have been written, so the stream and the images are released before
                ' the next photo. Progress is then reported once per photo, with a step of 1.
                photoStream.Close()
                photo.Dispose()
                If newImage IsNot Nothing Then newImage.Dispose()
                If UpdateProgressDelegate IsNot Nothing Then UpdateProgressDelegate.Invoke(1)
            Next

            'Write the KML document into the archive
            Dim kmlInfo As New FileInfo(FileName)
            ' Strips the extension and appends .kml, so trip.kmz gives trip.kml. A name with no
            ' extension, such as trip, has an empty Extension and also gives trip.kml.
            Dim kmlName As String = kmlInfo.Name.Substring(0, kmlInfo.Name.Length - kmlInfo.Extension.Length) & ".kml"
            ZipStream.PutNextEntry(New ZipEntry(kmlName))
            ' The writer is a field, so FileWriteLocations can use it without being passed it;
            ' text written through it from here on lands in the KML entry.
            outputStreamWriter = New StreamWriter(ZipStream)
            outputStreamWriter.WriteLine(FileHeader(FileName))
            ' The per-photo styles are written before FileWriteLocations runs and are skipped
            ' entirely when there are no photos.
            If PhotoPaths.Count > 0 Then outputStreamWriter.WriteLine(GetPhotoThumbnailIcons())
            FileWriteLocations()
            outputStreamWriter.WriteLine(FileFooter())
        Catch ex As Exception
            success = False
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        Finally
            If outputFileStream IsNot Nothing Then outputFileStream.Flush()
            ' The writer is flushed and closed before ZipStream is closed, so buffered KML text
            ' reaches the archive. Closing a StreamWriter also closes the stream it wraps, so the
            ' zip stream is closed here as well.
            If outputStreamWriter IsNot Nothing Then
                outputStreamWriter.Flush()
                outputStreamWriter.Close()
                ' Cleared so the field does not keep a closed writer after Save returns.
                outputStreamWriter = Nothing
            End If
            If ZipStream IsNot Nothing Then ZipStream.Close()
            If outputFileStream IsNot Nothing Then outputFileStream.Close()
            ' These cover the early-return and exception paths, where the per-photo cleanup inside
            ' the loop did not run.
            If photoStream IsNot Nothing Then photoStream.Close()
            If photo IsNot Nothing Then photo.Dispose()
            If newImage IsNot Nothing Then newImage.Dispose()
            ' The file is deleted only after every stream on it has been closed above, so a
            ' cancelled save leaves no partial archive behind.
            If LoadCancelled Then
                If File.Exists(FileName) Then File.Delete(FileName)
            End If
        End Try

        Return success
    End Function

    ''' <summary>
    ''' Opens the kml and Document elements and emits the shared styles. The ids produced here are
    ''' the targets of GetIconStyleID, GetFolderStyleID and GetLineStyleID, so renaming one side
    ''' needs the other changed too. Document is left open for the locations and is closed by
    ''' FileFooter.
    ''' </summary>
    Protected Overrides Function FileHeader(ByVal FileName As String) As String
        Dim header As String = ""
        header = "<kml xmlns=""http://earth.google.com/kml/2.1"" > " & vbCrLf
        header &= "<Document>" & vbCrLf
        ' CDATA lets the file name appear as the document name without XML escaping.
        header &= "<name><![CDATA[" & Path.GetFileName(FileName) & "]]></name>" & vbCrLf
        ' In KML, maxLines 0 suppresses the snippet text under the document name in the places
        ' list.
        header &= "<Snippet maxLines=""0"">empty</Snippet>" & vbCrLf
        ' Adds nothing when no device or software details are known.
        header &= GetDocumentDescription()
        header &= "<open>1</open>" & vbCrLf
        header &= "<visibility>1</visibility>" & vbCrLf & vbCrLf
        header &= GreenBullsEyeIconActive() & vbCrLf
        header &= GreenBullsEyeIconInactive() & vbCrLf
        header &= GreenBullsEyeIconStyleMap() & vbCrLf
        header &= RedExclamationIconActive() & vbCrLf
        ' Both plain and Transparent variants are emitted because GetIconStyleID refers to both
        ' RedExclamationIconStyleMap and RedExclamationIconStyleMapTransparent; the same holds for
        ' the gray cross-hair below.
        header &= RedExclamationIconInactive(False) & vbCrLf
        header &= RedExclamationIconInactive(True) & vbCrLf
        header &= RedExclamationIconStyleMap(False) & vbCrLf
        header &= RedExclamationIconStyleMap(True) & vbCrLf
        header &= YellowPushPinIconActive() & vbCrLf
        header &= YellowPushPinIconInactive() & vbCrLf
        header &= YellowPushPinIconStyleMap() & vbCrLf
        header &= GrayCrossHairIconActive() & vbCrLf
        header &= GrayCrossHairIconInactive(False) & vbCrLf
        header &= GrayCrossHairIconInactive(True) & vbCrLf
        header &= GrayCrossHairIconStyleMap(False) & vbCrLf
        header &= GrayCrossHairIconStyleMap(True) & vbCrLf
        header &= GreenCarIconActive() & vbCrLf
        header &= GreenCarIconInactive() & vbCrLf
        header &= GreenCarIconStyleMap() & vbCrLf
        header &= YellowDotIconActive() & vbCrLf
        header &= YellowDotIconInactive() & vbCrLf
        header &= YellowDotIconStyleMap() & vbCrLf
        header &= RedDotIconActive() & vbCrLf
        header &= RedDotIconInactive() & vbCrLf
        header &= RedDotIconStyleMap() & vbCrLf
        header &= CheckFolder() & vbCrLf
        header &= RadioFolder() & vbCrLf
        header &= CheckOffOnlyFolder() & vbCrLf
        header &= CheckHideChildrenFolder() & vbCrLf
        header &= RedLineStyle() & vbCrLf
        header &= InvisibleLineStyle() & vbCrLf
        header &= PurpleCameraIconActive() & vbCrLf
        header &= PurpleCameraIconInactive() & vbCrLf
        header &= PurpleCameraIconStyleMap() & vbCrLf
        ' These three calls produce GreenPushPinIconStyleMap, ConeWalkingIconStyleMap and
        ' FlagIconStyleMap, the ids GetIconStyleID returns for Pushpin_Green, cone_walking and
        ' flag.
        header &= HrefIconStyles("GreenPushPin", "http://maps.google.com/mapfiles/kml/pushpin/grn-pushpin.png", "<hotSpot x=""20"" y=""2"" xunits=""pixels"" yunits=""pixels""/>")
        ' An empty hot spot makes HrefIconStyles omit the hotSpot element for this icon.
        header &= HrefIconStyles("ConeWalking", "http://maps.google.com/mapfiles/kml/shapes/man.png", "")
        header &= HrefIconStyles("Flag", "http://maps.google.com/mapfiles/kml/shapes/flag.png", "<hotSpot x=""0.5"" y=""0"" xunits=""fraction"" yunits=""fraction""/>")
        Return header
    End Function

    ''' <summary>
    ''' For each entry in PhotoPaths, emits three elements: a normal style with the thumbnail icon
    ''' and a hidden label, a highlight style drawing it at twice the size, and a StyleMap pairing
    ''' them. Each id and href uses the file name escaped for XML, so a photo named a&amp;b.jpg gets
    ''' the id thm_normal_a&amp;amp;b.jpg, which parses as thm_normal_a&amp;b.jpg. Ids come from the
    ''' file name alone, so photos with the same name in different folders share ids.
    ''' </summary>
    Protected Function GetPhotoThumbnailIcons() As String
        Dim photoInfo As FileInfo
        Dim styles As String = ""
        For i As Integer = 0 To PhotoPaths.Count - 1
            photoInfo = New FileInfo(PhotoPaths(i))
            styles &= "<Style id=""thm_normal_" & System.Security.SecurityElement.Escape(photoInfo.Name) & """>" & vbCrLf
            styles &= "<IconStyle>" & vbCrLf
            styles &= "<Icon>" & vbCrLf
            ' Matches the thumbs/thm_<name> entry Save writes when UseThumbnailAsPhotoIcon is
            ' True; the href is relative to the archive.
            styles &= "<href>thumbs/thm_" & System.Security.SecurityElement.Escape(photoInfo.Name) & "</href>" & vbCrLf
            styles &= "</Icon>" & vbCrLf
            styles &= "</IconStyle>" & vbCrLf
            styles &= "<LabelStyle>" & vbCrLf
            styles &= "<scale>0</scale>" & vbCrLf
            styles &= "</LabelStyle>" & vbCrLf
            styles &= "</Style>" & vbCrLf & vbCrLf
            styles &= "<Style id=""thm_highlight_" & System.Security.SecurityElement.Escape(photoInfo.Name) & """>" & vbCrLf
            styles &= "<IconStyle>" & vbCrLf
            ' Scale 2 doubles the thumbnail while the pointer is over it.
            styles &= "<scale>2</scale>"
            styles &= "<Icon>" & vbCrLf
            styles &= "<href>thumbs/thm_" & System.Security.SecurityElement.Escape(photoInfo.Name) & "</href>" & vbCrLf
            styles &= "</Icon>" & vbCrLf
            styles &= "</IconStyle>" & vbCrLf
            styles &= "</Style>" & vbCrLf & vbCrLf
            styles &= "<StyleMap id=""thm_StyleMap_" & System.Security.SecurityElement.Escape(photoInfo.Name) & """>" & vbCrLf
            styles &= "<Pair>" & vbCrLf
            styles &= "<key>normal</key>" & vbCrLf
            styles &= "<styleUrl>#thm_normal_" & System.Security.SecurityElement.Escape(photoInfo.Name) & "</styleUrl>"
            styles &= "</Pair>" & vbCrLf
            styles &= "<Pair>" & vbCrLf
            styles &= "<key>highlight</key>" & vbCrLf
            styles &= "<styleUrl>#thm_highlight_" & System.Security.SecurityElement.Escape(photoInfo.Name) & "</styleUrl>"
            styles &= "</Pair>" & vbCrLf
            styles &= "</StyleMap>" & vbCrLf
        Next
        Return styles
    End Function

    ''' <summary>
    ''' Builds an HTML table inside CDATA with one row per known detail. It adds the device name
    ''' when non-empty, the product and firmware when FirmwareVersion is positive, and the creating
    ''' software when SoftwareVersion is set. With none of these it returns an empty string, so the
    ''' header gets no description element.
    ''' </summary>
    Private Function GetDocumentDescription() As String
        Dim desc As String = ""
        If DeviceName <> "" Then
            desc &= "<TR>" & vbCrLf
            desc &= "<TD><nobr>Device Name:</nobr></TD>" & vbCrLf
            desc &= "<TD><nobr>" & DeviceName & "</nobr></TD>" & vbCrLf
            desc &= "</TR>" & vbCrLf
        End If
        If FirmwareVersion > 0 Then
            desc &= "<TR>" & vbCrLf
            desc &= "<TD><nobr>Device Type:</nobr></TD>" & vbCrLf
            ' The product name and its trailing space are included only when non-empty, so
            ' firmware 3 with no product shows as (v 3).
            desc &= "<TD><nobr>" & IIf(ProductName <> "", ProductName & " ", "") & "(v " & FirmwareVersion & ")</nobr></TD>" & vbCrLf
            desc &= "</TR>" & vbCrLf
        End If
        If SoftwareVersion IsNot Nothing Then
            desc &= "<TR>" & vbCrLf
            desc &= "<TD><nobr>Created By:</nobr></TD>" & vbCrLf
            desc &= "<TD><nobr>" & IIf(SoftwareName <> "", SoftwareName & " ", "") & SoftwareVersion.Major & "." & SoftwareVersion.Minor & "." & SoftwareVersion.Revision & "</nobr></TD>" & vbCrLf
            desc &= "</TR>" & vbCrLf
        End If
        If desc = "" Then
            Return ""
        Else
            ' The table opening is prepended only once rows exist, which is why the empty check
            ' comes first.
            desc = "<description><![CDATA[" & vbCrLf & "<TABLE border=""0"" cellspacing=""0"" cellpadding=""0"">" & vbCrLf & desc
            desc &= "</TABLE>" & vbCrLf
            desc &= "]]></description>" & vbCrLf
            Return desc
        End If
    End Function

    ''' <summary>
    ''' Places the logo overlay inside the document, then closes the Document and kml elements that
    ''' FileHeader opened.
    ''' </summary>
    Protected Overrides Function FileFooter() As String
        Dim footer As String = ""
        footer &= CompanyLogo()
        footer &= "</Document>" & vbCrLf
        footer &= "</kml>" & vbCrLf
        Return footer
    End Function

    ''' <summary>
    ''' A screen overlay is fixed to the view, not the map. overlayXY 1,0 takes the lower-right
    ''' corner of the image, and screenXY puts that corner 84% across and 4.8% up the screen, drawn
    ''' at 130 by 29 pixels. The href points into the images folder of the archive, which Save fills
    ''' from ImagesDirectory.
    ''' </summary>
    Private Function CompanyLogo() As String
        Dim logo As String = ""
        logo &= "<ScreenOverlay>" & vbCrLf
        logo &= "<name>logo</name>" & vbCrLf
        logo &= "<visibility>1</visibility>" & vbCrLf
        logo &= "<Icon><href>images\GElogo.png</href></Icon>" & vbCrLf
        logo &= "<overlayXY x=""1"" xunits=""fraction"" y=""0"" yunits=""fraction""/>" & vbCrLf
        logo &= "<screenXY x="".84"" xunits=""fraction"" y="".048"" yunits=""fraction""/>" & vbCrLf
        logo &= "<rotationXY x=""0"" xunits=""fraction"" y=""0"" yunits=""fraction""/>" & vbCrLf
        logo &= "<size x=""130"" xunits=""pixels"" y=""29"" yunits=""pixels""/>" & vbCrLf
        logo &= "</ScreenOverlay>" & vbCrLf
        Return logo
    End Function
#End Region

#Region "Style Maps"
    ''' <summary>
    ''' A style map pairs a normal style, used at rest, with a highlight style used on mouse-over.
    ''' Here the inactive style hides the label and the active style shows it.
    ''' </summary>
    Private Function GreenBullsEyeIconStyleMap() As String
        Dim style As String = ""
        style &= "<StyleMap id=""GreenBullsEyeIconStyleMap"">" & vbCrLf
        style &= "<Pair>" & vbCrLf
        style &= "<key>normal</key>" & vbCrLf
        style &= "<styleUrl>#GreenBullsEyeIconInactive</styleUrl>" & vbCrLf
        style &= "</Pair>" & vbCrLf
        style &= "<Pair>" & vbCrLf
        style &= "<key>highlight</key>" & vbCrLf
        style &= "<styleUrl>#GreenBullsEyeIconActive</styleUrl>" & vbCrLf
        style &= "</Pair>" & vbCrLf
        style &= "</StyleMap>" & vbCrLf
        Return style
    End Function

    ''' <summary>
    ''' With Transparent True, both the map id and its normal style gain the Transparent suffix,
    ''' while the highlight still points to the opaque active style. The icon therefore shows only
    ''' when the pointer is over it.
    ''' </summary>
    Protected Function RedExclamationIconStyleMap(ByVal Transparent As Boolean) As String
        Dim style As String = ""
        style &= "<StyleMap id=""RedExclamationIconStyleMap" & IIf(Transparent, "Transparent", "") & """>" & vbCrLf
        style &= "<Pair>" & vbCrLf
        style &= "<key>normal</key>" & vbCrLf
        style &= "<styleUrl>#RedExclamationIconInactive" & IIf(Transparent, "Transparent", "") & "</styleUrl>" & vbCrLf
        style &= "</Pair>" & vbCrLf
        style &= "<Pair>" & vbCrLf
        style &= "<key>highlight</key>" & vbCrLf
        style &= "<styleUrl>#RedExclamationIconActive</styleUrl>" & vbCrLf
        style &= "</Pair>" & vbCrLf
        style &= "</StyleMap>" & vbCrLf
        Return style
    End Function

    Protected Function YellowPushPinIconStyleMap() As String
        Dim style As String = ""
        style &= "<StyleMap id=""YellowPushPinIconStyleMap"">" & vbCrLf
        style &= "<Pair>" & vbCrLf
        style &= "<key>normal</key>" & vbCrLf
        style &= "<styleUrl>#YellowPushPinIconInactive</styleUrl>" & vbCrLf
        style &= "</Pair>" & vbCrLf
        style &= "<Pair>" & vbCrLf
        style &= "<key>highlight</key>" & vbCrLf
        style &= "<styleUrl>#YellowPushPinIconActive</styleUrl>" & vbCrLf
        style &= "</Pair>" & vbCrLf
        style &= "</StyleMap>" & vbCrLf
        Return style
    End Function

    ''' <summary>
    ''' Same pattern as RedExclamationIconStyleMap; the Transparent map is what the default
    ''' icoMoving resolves to.
    ''' </summary>
    Protected Function GrayCrossHairIconStyleMap(ByVal Transparent As Boolean) As String
        Dim style As String = ""
        style &= "<StyleMap id=""GrayCrossHairIconStyleMap" & IIf(Transparent, "Transparent", "") & """>" & vbCrLf
        style &= "<Pair>" & vbCrLf
        style &= "<key>normal</key>" & vbCrLf
        style &= "<styleUrl>#GrayCrossHairIconInactive" & IIf(Transparent, "Transparent", "") & "</styleUrl>" & vbCrLf
        style &= "</Pair>" & vbCrLf
        style &= "<Pair>" & vbCrLf
        style &= "<key>highlight</key>" & vbCrLf
        style &= "<styleUrl>#GrayCrossHairIconActive</styleUrl>" & vbCrLf
        style &= "</Pair>" & vbCrLf
        style &= "</StyleMap>" & vbCrLf
        Return style
    End Function
#End Region

#Region "Icon Styles"
    ''' <summary>
    ''' Picks one 32-by-32 cell out of the built-in palette-4 image by its x and y offsets. The
    ''' Inactive twin below differs only by label scale 0.
    ''' </summary>
    Protected Function GreenBullsEyeIconActive() As String
        Dim style As String = ""
        style &= "<Style id=""GreenBullsEyeIconActive"">" & vbCrLf
        style &= "<IconStyle>" & vbCrLf
        style &= "<Icon>" & vbCrLf
        style &= "<href>root://icons/palette-4.png</href>" & vbCrLf
        style &= "<x>32</x>" & vbCrLf
        style &= "<y>160</y>" & vbCrLf
        style &= "<w>32</w>" & vbCrLf
        style &= "<h>32</h>" & vbCrLf
        style &= "</Icon>" & vbCrLf
        style &= "</IconStyle>" & vbCrLf
        style &= "<LabelStyle>" & vbCrLf
        style &= "<scale>1</scale>" & vbCrLf
        style &= "</LabelStyle>" & vbCrLf
        ' Shares the balloon layout that BalloonStyle builds.
        style &= BalloonStyle() & vbCrLf
        style &= "</Style>" & vbCrLf
        Return style
    End Function

    Protected Function GreenBullsEyeIconInactive() As String
        Dim style As String = ""
        style &= "<Style id=""GreenBullsEyeIconInactive"">" & vbCrLf
        style &= "<IconStyle>" & vbCrLf
        style &= "<Icon>" & vbCrLf
        style &= "<href>root://icons/palette-4.png</href>" & vbCrLf
        style &= "<x>32</x>" & vbCrLf
        style &= "<y>160</y>" & vbCrLf
        style &= "<w>32</w>" & vbCrLf
        style &= "<h>32</h>" & vbCrLf
        style &= "</Icon>" & vbCrLf
        style &= "</IconStyle>" & vbCrLf
        style &= "<LabelStyle>" & vbCrLf
        style &= "<scale>0</scale>" & vbCrLf
        style &= "</LabelStyle>" & vbCrLf
        style &= BalloonStyle() & vbCrLf
        style &= "</Style>" & vbCrLf
        Return style
    End Function

    Protected Function RedExclamationIconActive() As String
        Dim style As String = ""
        style &= "<Style id=""RedExclamationIconActive"">" & vbCrLf
        style &= "<IconStyle>" & vbCrLf
        style &= "<Icon>" & vbCrLf
        style &= "<href>root://icons/palette-3.png</href>" & vbCrLf
        style &= "<x>64</x>" & vbCrLf
        style &= "<y>96</y>" & vbCrLf
        style &= "<w>32</w>" & vbCrLf
        style &= "<h>32</h>" & vbCrLf
        style &= "</Icon>" & vbCrLf
        style &= "</IconStyle>" & vbCrLf
        style &= "<LabelStyle>" & vbCrLf
        style &= "<scale>1</scale>" & vbCrLf
        style &= "</LabelStyle>" & vbCrLf
        style &= BalloonStyle() & vbCrLf
        style &= "</Style>" & vbCrLf
        Return style
    End Function

    Protected Function RedExclamationIconInactive(ByVal Transparent As Boolean) As String
        Dim style As String = ""
        style &= "<Style id=""RedExclamationIconInactive" & IIf(Transparent, "Transparent", "") & """>" & vbCrLf
        style &= "<IconStyle>" & vbCrLf
        ' KML colors are aabbggrr, so 01ffffff keeps the icon's colours with alpha 1 of 255,
        ' leaving it practically invisible in the normal state.
        style &= IIf(Transparent, "<color>01ffffff</color>" & vbCrLf, "")
        style &= "<Icon>" & vbCrLf
        style &= "<href>root://icons/palette-3.png</href>" & vbCrLf
        style &= "<x>64</x>" & vbCrLf
        style &= "<y>96</y>" & vbCrLf
        style &= "<w>32</w>" & vbCrLf
        style &= "<h>32</h>" & vbCrLf
        style &= "</Icon>" & vbCrLf
        style &= "</IconStyle>" & vbCrLf
        style &= "<LabelStyle>" & vbCrLf
        style &= "<scale>0</scale>" & vbCrLf
        style &= "</LabelStyle>" & vbCrLf
        style &= BalloonStyle() & vbCrLf
        style &= "</Style>" & vbCrLf
        Return style
    End Function

    Protected Function YellowPushPinIconActive() As String
        Dim style As String = ""
        style &= "<Style id=""YellowPushPinIconActive"">" & vbCrLf
        style &= "<IconStyle>" & vbCrLf
        style &= "<Icon>" & vbCrLf
        style &= "<href>http://maps.google.com/mapfiles/kml/pushpin/ylw-pushpin.png</href>" & vbCrLf
        style &= "</Icon>" & vbCrLf
        style &= "<hotSpot x=""20"" y=""2"" xunits=""pixels"" yunits=""pixels""/>" & vbCrLf
        style &= "</IconStyle>" & vbCrLf
        style &= "<LabelStyle>" & vbCrLf
        style &= "<scale>1</scale>" & vbCrLf
        style &= "</LabelStyle>" & vbCrLf
        style &= BalloonStyle() & vbCrLf
        style &= "</Style>" & vbCrLf
        Return style
    End Function

    Protected Function YellowPushPinIconInactive() As String
        Dim style As String = ""
        style &= "<Style id=""YellowPushPinIconInactive"">" & vbCrLf
        style &= "<IconStyle>" & vbCrLf
        style &= "<Icon>" & vbCrLf
        style &= "<href>http://maps.google.com/mapfiles/kml/pushpin/ylw-pushpin.png</href>" & vbCrLf
        style &= "</Icon>" & vbCrLf
        style &= "<hotSpot x=""20"" y=""2"" xunits=""pixels"" yunits=""pixels""/>"
        style &= "</IconStyle>" & vbCrLf
        style &= "<LabelStyle>" & vbCrLf
        style &= "<scale>0</scale>" & vbCrLf
        style &= "</LabelStyle>" & vbCrLf
        style &= BalloonStyle() & vbCrLf
        style &= "</Style>" & vbCrLf
        Return style
    End Function

    Protected Function GrayCrossHairIconActive() As String
        Dim style As String = ""
        style &= "<Style id=""GrayCrossHairIconActive"">" & vbCrLf
        style &= "<IconStyle>" & vbCrLf
        style &= "<Icon>" & vbCrLf
        style &= "<href>root://icons/palette-3.png</href>" & vbCrLf
        style &= "<x>128</x>" & vbCrLf
        style &= "<w>32</w>" & vbCrLf
        style &= "<h>32</h>" & vbCrLf
        style &= "</Icon>" & vbCrLf
        style &= "</IconStyle>" & vbCrLf
        style &= "<LabelStyle>" & vbCrLf
        style &= "<scale>1</scale>" & vbCrLf
        style &= "</LabelStyle>" & vbCrLf
        style &= BalloonStyle() & vbCrLf
        style &= "</Style>" & vbCrLf
        Return style
    End Function

    Protected Function GrayCrossHairIconInactive(ByVal Transparent As Boolean) As String
        Dim style As String = ""
        style &= "<Style id=""GrayCrossHairIconInactive" & IIf(Transparent, "Transparent", "") & """>" & vbCrLf
        style &= "<IconStyle>" & vbCrLf
        ' Same near-invisible tint as the red exclamation variant; without it the Transparent map
        ' would look like the plain one.
        style &= IIf(Transparent, "<color>01ffffff</color>" & vbCrLf, "")
        style &= "<Icon>" & vbCrLf
        style &= "<href>root://icons/palette-3.png</href>" & vbCrLf
        style &= "<x>128</x>" & vbCrLf
        style &= "<w>32</w>" & vbCrLf
        style &= "<h>32</h>" & vbCrLf
        style &= "</Icon>" & vbCrLf
        style &= "</IconStyle>" & vbCrLf
        style &= "<LabelStyle>" & vbCrLf
        style &= "<scale>0</scale>" & vbCrLf
        style &= "</LabelStyle>" & vbCrLf
        style &= BalloonStyle() & vbCrLf
        style &= "</Style>" & vbCrLf
        Return style
    End Function

    Protected Function GreenCarIconActive() As String
        Dim style As String = ""
        style &= "<Style id=""GreenCarIconActive"">" & vbCrLf
        style &= "<IconStyle>" & vbCrLf
        style &= "<Icon>" & vbCrLf
        style &= "<href>root://icons/palette-4.png</href>" & vbCrLf
        style &= "<x>192</x>" & vbCrLf
        style &= "<w>32</w>" & vbCrLf
        style &= "<h>32</h>" & vbCrLf
        style &= "</Icon>" & vbCrLf
        style &= "</IconStyle>" & vbCrLf
        style &= "<LabelStyle>" & vbCrLf
        style &= "<scale>1</scale>" & vbCrLf
        style &= "</LabelStyle>" & vbCrLf
        style &= BalloonStyle() & vbCrLf
        style &= "</Style>" & vbCrLf
        Return style
    End Function

    Protected Function GreenCarIconInactive() As String
        Dim style As String = ""
        style &= "<Style id=""GreenCarIconInactive"">" & vbCrLf
        style &= "<IconStyle>" & vbCrLf
        style &= "<Icon>" & vbCrLf
        style &= "<href>root://icons/palette-4.png</href>" & vbCrLf
        style &= "<x>192</x>" & vbCrLf
        style &= "<w>32</w>" & vbCrLf
        style &= "<h>32</h>" & vbCrLf
        style &= "</Icon>" & vbCrLf
        style &= "</IconStyle>" & vbCrLf
        style &= "<LabelStyle>" & vbCrLf
        style &= "<scale>0</scale>" & vbCrLf
        style &= "</LabelStyle>" & vbCrLf
        style &= BalloonStyle() & vbCrLf
        style &= "</Style>" & vbCrLf
        Return style
    End Function

    Protected Function GreenCarIconStyleMap() As String
        Dim style As String = ""
        style &= "<StyleMap id=""GreenCarIconStyleMap"">" & vbCrLf
        style &= "<Pair>" & vbCrLf
        style &= "<key>normal</key>" & vbCrLf
        style &= "<styleUrl>#GreenCarIconInactive</styleUrl>" & vbCrLf
        style &= "</Pair>" & vbCrLf
        style &= "<Pair>" & vbCrLf
        style &= "<key>highlight</key>" & vbCrLf
        style &= "<styleUrl>#GreenCarIconActive</styleUrl>" & vbCrLf
        style &= "</Pair>" & vbCrLf
        style &= "</StyleMap>" & vbCrLf
        Return style
    End Function

    Protected Function YellowDotIconActive() As String
        Dim style As String = ""
        style &= "<Style id=""YellowDotIconActive"">" & vbCrLf
        style &= "<IconStyle>" & vbCrLf
        style &= "<Icon>" & vbCrLf
        ' Names icons.png from the images folder of the archive rather than a built-in palette.
        style &= "<href>images\icons.png</href>" & vbCrLf
        style &= "<x>64</x>" & vbCrLf
        style &= "<w>64</w>" & vbCrLf
        style &= "<scale>2.0</scale>" & vbCrLf
        style &= "</Icon>" & vbCrLf
        style &= "</IconStyle>" & vbCrLf
        style &= "<LabelStyle>" & vbCrLf
        style &= "<scale>1</scale>" & vbCrLf
        style &= "</LabelStyle>" & vbCrLf
        style &= BalloonStyle() & vbCrLf
        style &= "</Style>" & vbCrLf
        Return style
    End Function

    Protected Function YellowDotIconInactive() As String
        Dim style As String = ""
        style &= "<Style id=""YellowDotIconInactive"">" & vbCrLf
        style &= "<IconStyle>" & vbCrLf
        style &= "<Icon>" & vbCrLf
        style &= "<href>images\icons.png</href>" & vbCrLf
        style &= "<x>64</x>" & vbCrLf
        style &= "<w>64</w>" & vbCrLf
        style &= "<scale>2.0</scale>" & vbCrLf
        style &= "</Icon>" & vbCrLf
        style &= "</IconStyle>" & vbCrLf
        style &= "<LabelStyle>" & vbCrLf
        style &= "<scale>0</scale>" & vbCrLf
        style &= "</LabelStyle>" & vbCrLf
        style &= BalloonStyle() & vbCrLf
        style &= "</Style>" & vbCrLf
        Return style
    End Function

    Protected Function YellowDotIconStyleMap() As String
        Dim style As String = ""
        style &= "<StyleMap id=""YellowDotIconStyleMap"">" & vbCrLf
        style &= "<Pair>" & vbCrLf
        style &= "<key>normal</key>" & vbCrLf
        style &= "<styleUrl>#YellowDotIconInactive</styleUrl>" & vbCrLf
        style &= "</Pair>" & vbCrLf
        style &= "<Pair>" & vbCrLf
        style &= "<key>highlight</key>" & vbCrLf
        style &= "<styleUrl>#YellowDotIconActive</styleUrl>" & vbCrLf
        style &= "</Pair>" & vbCrLf
        style &= "</StyleMap>" & vbCrLf
        Return style
    End Function

    Protected Function RedDotIconActive() As String
        Dim style As String = ""
        style &= "<Style id=""RedDotIconActive"">" & vbCrLf
        style &= "<IconStyle>" & vbCrLf
        ' In aabbggrr order, ff000087 is opaque with only the red channel set, tinting the shared
        ' icons.png cell red. This tint is the only difference from the yellow dot styles.
        style &= "<color>ff000087</color>" & vbCrLf
        style &= "<Icon>" & vbCrLf
        style &= "<href>images\icons.png</href>" & vbCrLf
        style &= "<x>64</x>" & vbCrLf
        style &= "<w>64</w>" & vbCrLf
        style &= "<scale>2.0</scale>" & vbCrLf
        style &= "</Icon>" & vbCrLf
        style &= "</IconStyle>" & vbCrLf
        style &= "<LabelStyle>" & vbCrLf
        style &= "<scale>1</scale>" & vbCrLf
        style &= "</LabelStyle>" & vbCrLf
        style &= BalloonStyle() & vbCrLf
        style &= "</Style>" & vbCrLf
        Return style
    End Function

    Protected Function RedDotIconInactive() As String
        Dim style As String = ""
        style &= "<Style id=""RedDotIconInactive"">" & vbCrLf
        style &= "<IconStyle>" & vbCrLf
        style &= "<color>ff000087</color>" & vbCrLf
        style &= "<Icon>" & vbCrLf
        style &= "<href>images\icons.png</href>" & vbCrLf
        style &= "<x>64</x>" & vbCrLf
        style &= "<w>64</w>" & vbCrLf
        style &= "<scale>2.0</scale>" & vbCrLf
        style &= "</Icon>" & vbCrLf
        style &= "</IconStyle>" & vbCrLf
        style &= "<LabelStyle>" & vbCrLf
        style &= "<scale>0</scale>" & vbCrLf
        style &= "</LabelStyle>" & vbCrLf
        style &= BalloonStyle() & vbCrLf
        style &= "</Style>" & vbCrLf
        Return style
    End Function

    Protected Function RedDotIconStyleMap() As String
        Dim style As String = ""
        style &= "<StyleMap id=""RedDotIconStyleMap"">" & vbCrLf
        style &= "<Pair>" & vbCrLf
        style &= "<key>normal</key>" & vbCrLf
        style &= "<styleUrl>#RedDotIconInactive</styleUrl>" & vbCrLf
        style &= "</Pair>" & vbCrLf
        style &= "<Pair>" & vbCrLf
        style &= "<key>highlight</key>" & vbCrLf
        style &= "<styleUrl>#RedDotIconActive</styleUrl>" & vbCrLf
        style &= "</Pair>" & vbCrLf
        style &= "</StyleMap>" & vbCrLf
        Return style
    End Function

    ''' <summary>
    ''' $[name] and $[description] are KML entity placeholders that the viewer fills from each
    ''' placemark, so one template serves every style that includes it.
    ''' </summary>
    Private Function BalloonStyle() As String
        Dim style As String = ""
        style &= "<BalloonStyle>" & vbCrLf
        style &= "<text><![CDATA["
        style &= "<b><nobr>$[name]</nobr></b>"
        style &= "<br><br>"
        style &= "$[description]"
        style &= "]]></text>" & vbCrLf
        style &= "</BalloonStyle>" & vbCrLf
        Return style
    End Function

    ''' <summary>
    ''' The camera styles carry no BalloonStyle, so their balloons use the viewer's default layout.
    ''' The hot spot at x 0.5, y 0 in fractions anchors the bottom centre of the icon on the point.
    ''' </summary>
    Protected Function PurpleCameraIconActive() As String
        Dim style As String = ""
        style &= "<Style id=""PurpleCameraIconActive"">" & vbCrLf
        style &= "<IconStyle>" & vbCrLf
        style &= "<Icon>" & vbCrLf
        style &= "<href>images\camera.png</href>" & vbCrLf
        style &= "</Icon>" & vbCrLf
        style &= "<hotSpot x=""0.5"" y=""0"" xunits=""fraction"" yunits=""fraction""/>" & vbCrLf
        style &= "</IconStyle>" & vbCrLf
        style &= "<LabelStyle>" & vbCrLf
        style &= "<scale>1</scale>" & vbCrLf
        style &= "</LabelStyle>" & vbCrLf
        style &= "</Style>" & vbCrLf
        Return style
    End Function

    Protected Function PurpleCameraIconInactive() As String
        Dim style As String = ""
        style &= "<Style id=""PurpleCameraIconInactive"">" & vbCrLf
        style &= "<IconStyle>" & vbCrLf
        style &= "<Icon>" & vbCrLf
        style &= "<href>images\camera.png</href>" & vbCrLf
        style &= "</Icon>" & vbCrLf
        style &= "<hotSpot x=""0.5"" y=""0"" xunits=""fraction"" yunits=""fraction""/>" & vbCrLf
        style &= "</IconStyle>" & vbCrLf
        style &= "<LabelStyle>" & vbCrLf
        style &= "<scale>0</scale>" & vbCrLf
        style &= "</LabelStyle>" & vbCrLf
        style &= "</Style>" & vbCrLf
        Return style
    End Function

    Protected Function PurpleCameraIconStyleMap() As String
        Dim style As String = ""
        style &= "<StyleMap id=""PurpleCameraIconStyleMap"">" & vbCrLf
        style &= "<Pair>" & vbCrLf
        style &= "<key>normal</key>" & vbCrLf
        style &= "<styleUrl>#PurpleCameraIconInactive</styleUrl>" & vbCrLf
        style &= "</Pair>" & vbCrLf
        style &= "<Pair>" & vbCrLf
        style &= "<key>highlight</key>" & vbCrLf
        style &= "<styleUrl>#PurpleCameraIconActive</styleUrl>" & vbCrLf
        style &= "</Pair>" & vbCrLf
        style &= "</StyleMap>" & vbCrLf
        Return style
    End Function

    ''' <summary>
    ''' The active style, the inactive style and the style map of an icon that is one image, named
    ''' &lt;name&gt;IconActive, &lt;name&gt;IconInactive and &lt;name&gt;IconStyleMap like the others.
    ''' </summary>
    Protected Function HrefIconStyles(ByVal name As String, ByVal href As String, ByVal hotSpot As String) As String
        ' Loops over True then False, so the active style with label scale 1 comes first and the
        ' inactive one with scale 0 second. A StyleMap follows, pairing normal with inactive and
        ' highlight with active. Example: name Flag gives FlagIconActive, FlagIconInactive and
        ' FlagIconStyleMap.
        Dim style As String = ""
        For Each active As Boolean In New Boolean() {True, False}
            style &= "<Style id=""" & name & IIf(active, "IconActive", "IconInactive") & """>" & vbCrLf
            style &= "<IconStyle>" & vbCrLf
            style &= "<Icon>" & vbCrLf
            style &= "<href>" & href & "</href>" & vbCrLf
            style &= "</Icon>" & vbCrLf
            ' An empty hotSpot omits the element, leaving the viewer's default anchor.
            style &= IIf(hotSpot <> "", hotSpot & vbCrLf, "")
            style &= "</IconStyle>" & vbCrLf
            style &= "<LabelStyle>" & vbCrLf
            ' IIf returns Object, and concatenation turns it into the text 1 or 0.
            style &= "<scale>" & IIf(active, 1, 0) & "</scale>" & vbCrLf
            style &= "</LabelStyle>" & vbCrLf
            style &= BalloonStyle() & vbCrLf
            style &= "</Style>" & vbCrLf & vbCrLf
        Next
        style &= "<StyleMap id=""" & name & "IconStyleMap"">" & vbCrLf
        style &= "<Pair>" & vbCrLf
        style &= "<key>normal</key>" & vbCrLf
        style &= "<styleUrl>#" & name & "IconInactive</styleUrl>" & vbCrLf
        style &= "</Pair>" & vbCrLf
        style &= "<Pair>" & vbCrLf
        style &= "<key>highlight</key>" & vbCrLf
        style &= "<styleUrl>#" & name & "IconActive</styleUrl>" & vbCrLf
        style &= "</Pair>" & vbCrLf
        style &= "</StyleMap>" & vbCrLf
        Return style
    End Function
#End Region

#Region "Folder and Line Styles"
    ''' <summary>
    ''' check, radioFolder, checkOffOnly and checkHideChildren are KML listItemType values.
    ''' radioFolder lets only one child be visible at a time, and checkHideChildren keeps the
    ''' children out of the list.
    ''' </summary>
    Protected Function CheckFolder() As String
        Dim style As String = ""
        style &= "<Style id=""CheckFolder"">" & vbCrLf
        style &= "<ListStyle>" & vbCrLf
        style &= "<listItemType>check</listItemType>" & vbCrLf
        style &= "</ListStyle>" & vbCrLf
        style &= BalloonStyle() & vbCrLf
        style &= "</Style>" & vbCrLf
        Return style
    End Function

    Protected Function RadioFolder() As String
        Dim style As String = ""
        style &= "<Style id=""RadioFolder"">" & vbCrLf
        style &= "<ListStyle>" & vbCrLf
        style &= "<listItemType>radioFolder</listItemType>" & vbCrLf
        style &= "</ListStyle>" & vbCrLf
        style &= BalloonStyle() & vbCrLf
        style &= "</Style>" & vbCrLf
        Return style
    End Function

    Protected Function CheckOffOnlyFolder() As String
        Dim style As String = ""
        style &= "<Style id=""CheckOffOnlyFolder"">" & vbCrLf
        style &= "<ListStyle>" & vbCrLf
        style &= "<listItemType>checkOffOnly</listItemType>" & vbCrLf
        style &= "</ListStyle>" & vbCrLf
        style &= BalloonStyle() & vbCrLf
        style &= "</Style>" & vbCrLf
        Return style
    End Function

    Protected Function CheckHideChildrenFolder() As String
        Dim style As String = ""
        style &= "<Style id=""CheckHideChildrenFolder"">" & vbCrLf
        style &= "<ListStyle>" & vbCrLf
        style &= "<listItemType>checkHideChildren</listItemType>" & vbCrLf
        style &= "</ListStyle>" & vbCrLf
        style &= BalloonStyle() & vbCrLf
        style &= "</Style>" & vbCrLf
        Return style
    End Function

    Protected Function RedLineStyle() As String
        Dim style As String = ""
        style &= "<Style id=""RedLine"">" & vbCrLf
        style &= "<LineStyle>" & vbCrLf
        ' In aabbggrr order, 7f0000ff is full red at alpha 127, about half opacity, drawn 6 pixels
        ' wide.
        style &= "<color>7f0000ff</color>" & vbCrLf
        style &= "<width>6</width>" & vbCrLf
        style &= "</LineStyle>" & vbCrLf
        style &= "</Style>" & vbCrLf
        Return style
    End Function

    Protected Function InvisibleLineStyle() As String
        Dim style As String = ""
        style &= "<Style id=""InvisibleLine"">" & vbCrLf
        style &= "<LineStyle>" & vbCrLf
        ' Alpha 00 makes the line fully transparent while it still exists in the document.
        style &= "<color>00000000</color>" & vbCrLf
        style &= "<width>6</width>" & vbCrLf
        style &= "</LineStyle>" & vbCrLf
        style &= "</Style>" & vbCrLf
        Return style
    End Function
#End Region

#Region "Style IDs"
    ''' <summary>
    ''' Turns an icon choice into the styleUrl element a placemark carries, and the ids must match
    ''' those FileHeader defines. The MouseOver members map to the Transparent style maps, so those
    ''' points show only under the pointer. Unlisted values, including 0, give an empty string.
    ''' </summary>
    Protected Function GetIconStyleID(ByVal iconStyleId As FileFormatKML.KMLIconStyleID) As String
        Select Case iconStyleId
            Case KMLIconStyleID.GrayCrossHair
                Return "<styleUrl>#GrayCrossHairIconStyleMap</styleUrl>"
            Case KMLIconStyleID.GrayCrossHairMouseOver
                Return "<styleUrl>#GrayCrossHairIconStyleMapTransparent</styleUrl>"
            Case KMLIconStyleID.GreenBullsEye
                Return "<styleUrl>#GreenBullsEyeIconStyleMap</styleUrl>"
            Case KMLIconStyleID.GreenCar
                Return "<styleUrl>#GreenCarIconStyleMap</styleUrl>"
            Case KMLIconStyleID.RedDot
                Return "<styleUrl>#RedDotIconStyleMap</styleUrl>"
            Case KMLIconStyleID.RedExclamation
                Return "<styleUrl>#RedExclamationIconStyleMap</styleUrl>"
            Case KMLIconStyleID.RedExclamationMouseOver
                Return "<styleUrl>#RedExclamationIconStyleMapTransparent</styleUrl>"
            Case KMLIconStyleID.YellowDot
                Return "<styleUrl>#YellowDotIconStyleMap</styleUrl>"
            Case KMLIconStyleID.YellowPushPin
                Return "<styleUrl>#YellowPushPinIconStyleMap</styleUrl>"
            Case KMLIconStyleID.PurpleCamera
                Return "<styleUrl>#PurpleCameraIconStyleMap</styleUrl>"
            Case KMLIconStyleID.Pushpin_Green
                Return "<styleUrl>#GreenPushPinIconStyleMap</styleUrl>"
            Case KMLIconStyleID.cone_walking
                Return "<styleUrl>#ConeWalkingIconStyleMap</styleUrl>"
            Case KMLIconStyleID.flag
                Return "<styleUrl>#FlagIconStyleMap</styleUrl>"
            Case Else
                Return ""
        End Select
    End Function

    ''' <summary>
    ''' Any value outside the four folder styles yields an empty string, so no styleUrl is written.
    ''' </summary>
    Protected Function GetFolderStyleID(ByVal folderStyleId As FileFormatKML.KMLFolderStyleID) As String
        Select Case folderStyleId
            Case KMLFolderStyleID.Check
                Return "<styleUrl>#CheckFolder</styleUrl>"
            Case KMLFolderStyleID.CheckHideChildren
                Return "<styleUrl>#CheckHideChildrenFolder</styleUrl>"
            Case KMLFolderStyleID.CheckOffOnly
                Return "<styleUrl>#CheckOffOnlyFolder</styleUrl>"
            Case KMLFolderStyleID.Radio
                Return "<styleUrl>#RadioFolder</styleUrl>"
            Case Else
                Return ""
        End Select
    End Function

    ''' <summary>
    ''' Values other than 0 and 1 yield an empty string.
    ''' </summary>
    Protected Function GetLineStyleID(ByVal lineStyleId As FileFormatKML.KMLLineSytleID) As String
        Select Case lineStyleId
            Case KMLLineSytleID.RedLine
                Return "<styleUrl>#RedLine</styleUrl>"
            Case KMLLineSytleID.Invisible
                Return "<styleUrl>#InvisibleLine</styleUrl>"
            Case Else
                Return ""
        End Select
    End Function
#End Region

End Class

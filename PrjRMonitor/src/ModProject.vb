' Holds the open project's shared state and loads it from XML through OpenProject.
Option Strict Off
Option Explicit On


Imports System.xml
Module ModProject
	
	
	'记录当前打开的Project 的Zone集合
	'这些值可以在 数据库关闭的时候 保存所要的值
	Public g_AllZones As New Collection
	Public g_Zones As New Collection
	Public g_CurZone As ClsZone
	''' <summary>
	''' Holds one ClsCntInfo for each distinct controller id, keyed "key" plus the id. OpenProject
	''' does not clear it, so entries from earlier loads stay.
	''' </summary>
	Public g_ControllerList As New Collection
	Public g_LoopList As New Collection
	Public g_ZoneList As New Collection
	Public g_DeviceTypeList As New Collection
	Public g_DeviceList As New Collection
	Public g_DevEvents As New Collection
	Public g_SelDev As ClsDevice
	Public g_ProjectName As String
	Public g_Projectpic As String
	''' <summary>
	''' OpenProject does not reset this counter, so zone keys keep rising across repeated opens.
	''' </summary>
	Public g_ZoneNumber As Integer
	Public g_bNormal As Boolean
	Public g_bElec As Boolean
	Public g_bGas As Boolean
	Public g_bMix As Boolean
	Public g_NormalX As Integer
	Public g_NormalY As Integer
	Public g_error As Integer
	
	
	Public Function OpenProject(ByRef xmlfile As String) As Boolean
		
		Dim projectdir As String
		Dim bflags As Boolean
		Dim cnt As ClsCntInfo
		Dim dev As ClsDevice
		Dim i As Integer
		Dim zoneindex As Integer
        Try
            ' Loads a project XML file into the shared collections. The root element supplies the
            ' project name, size and background picture, each child of the root is read as a zone,
            ' and each child of a zone is read as a device. Each distinct controller id seen on a
            ' device adds one entry to g_ControllerList. Zones and devices go into g_AllZones and
            ' g_DeviceList only when g_Download is set. Any exception shows a message box and
            ' makes the function return False.
            Dim doc As New Xml.XmlDocument
            g_bElec = False
            g_bNormal = False
            g_bGas = False
            ' A load failure only shows a message. DocumentElement is then Nothing, so the next
            ' attribute read throws, and the outer Catch returns False with a second message.
            Try
                doc.Load(xmlfile)
            Catch genExc As System.Exception
                MsgBox(genExc.ToString())
            End Try
            g_AllZones.Clear()
            g_Zones.Clear()
            g_DeviceList.Clear()
            Dim projectnode As XmlElement
            projectnode = doc.DocumentElement
            ' Keeps the trailing backslash; for example, "D:\data\plant.xml" gives "D:\data\". A
            ' path without a backslash gives "".
            projectdir = Left(xmlfile, InStrRev(xmlfile, "\"))
            g_ProjectName = projectnode.GetAttribute("name")

            ' Under Option Strict Off, attribute text is converted to Integer implicitly. A
            ' missing or non-numeric value throws, which ends the load with False.
            g_NormalX = projectnode.GetAttribute("width")
            g_NormalY = projectnode.GetAttribute("height")
            g_Projectpic = projectnode.GetAttribute("backpic")
            g_Projectpic = IIf(g_Projectpic <> "", projectdir & g_Projectpic, "")
            For Each zone As Xml.XmlNode In projectnode.ChildNodes
                Dim z As New ClsZone
                z.ntype = 3
                ' Each zone node must carry all of these attributes. A missing one leaves
                ' Attributes(...) as Nothing, and reading .Value throws.
                z.name = zone.Attributes("name").Value
                z.ntype = zone.Attributes("type").Value
                ' After the loop, this holds the type of the last zone read.
                FrmMain.m_nZoneType = z.ntype
                z.BackColor = zone.Attributes("backcolor").Value
                z.description = zone.Attributes("description").Value
                z.picpath = zone.Attributes("picpath").Value
                z.picpath = IIf(z.picpath <> "", projectdir & z.picpath, "")
                z.Width = zone.Attributes("width").Value
                z.Height = zone.Attributes("height").Value
                g_ZoneNumber = g_ZoneNumber + 1
                z.key = g_ZoneNumber
                ' Unlike key, Index restarts at 1 on each call, so it gives the zone's position in
                ' this file.
                zoneindex = zoneindex + 1
                z.Index = zoneindex
                z.nOldSatus = 0
                z.nStatus = 0
                If g_Download Then
                    g_AllZones.Add(z, "key" & g_ZoneNumber)
                End If
                Dim key As String
                For Each device As Xml.XmlNode In zone.ChildNodes
                    dev = New ClsDevice
                    dev.controllerid = device.Attributes("controllerid").Value
                    dev.DeviceNumber = device.Attributes("devicenumber").Value
                    ' Keeps the last two decimal digits; for example, "1205" becomes 5.
                    dev.DeviceTypeID = device.Attributes("deviceTypeid").Value Mod 100
                    dev.DeviceTypeName = device.Attributes("devicetypename").Value
                    dev.DevProp = device.Attributes("devprop").Value
                    dev.Height = device.Attributes("height").Value
                    dev.HeightOld = dev.Height
                    dev.ImageID = device.Attributes("imageid").Value
                    dev.Left_Renamed = device.Attributes("left").Value
                    dev.LeftOld = dev.Left_Renamed
                    dev.LoopNumber = device.Attributes("loopnumber").Value
                    dev.Mark = device.Attributes("mark").Value
                    dev.OneCode = device.Attributes("onecode").Value
                    dev.Top = device.Attributes("top").Value
                    dev.TopOld = dev.Top
                    dev.Width = device.Attributes("width").Value
                    dev.WidthOld = dev.Width
                    dev.ZoneNumber = device.Attributes("zonenumber").Value
                    dev.bHideIco = device.Attributes("hideico").Value
                    dev.ControllerType = device.Attributes("controllertype").Value
                    If dev.ControllerType = 0 Then
                        dev.ControllerType = 22
                    End If
                    dev.nowzone = z.Index
                    dev.bShowNormal = False
                    z.devices.Add(dev)
                    ' For controller 3, device number "15" and type 5, the key is "key0300001505".
                    ' A duplicate key makes Collection.Add throw, which fails the whole load.
                    key = "key" & dev.controllerid.ToString.PadLeft(2, "0") & _
                    dev.DeviceNumber.PadLeft(6, "0") & dev.DeviceTypeID.ToString.PadLeft(2, "0")
                    If g_Download Then
                        g_DeviceList.Add(dev, key)
                    End If
                    bflags = False
                    For i = 1 To g_ControllerList.Count
                        cnt = g_ControllerList.Item(i)
                        If dev.controllerid = cnt.mcntid Then
                            bflags = True
                            Exit For
                        End If
                    Next
                    If Not bflags Then
                        cnt = New ClsCntInfo
                        cnt.mcntid = dev.controllerid
                        ' A type of 0 was already replaced by 22 above, so only a negative type
                        ' reaches the Else branch.
                        If dev.ControllerType > 0 Then
                            cnt.mcnttype = dev.ControllerType
                        Else
                            cnt.mcnttype = 22
                        End If
                        cnt.bflag = 0
                        g_ControllerList.Add(cnt, "key" & cnt.mcntid.ToString)
                        cnt = Nothing
                    End If
                    dev = Nothing
                Next
                z = Nothing
            Next
            ' The tree is rebuilt only when zones were collected, which can happen only with
            ' g_Download set.
            If g_AllZones.Count > 0 And g_Download Then
                FrmMain.LoadTreeNode()
            End If
            OpenProject = True
        Catch ex As System.Exception
            OpenProject = False
            MsgBox(ex.ToString)
        End Try
    End Function

End Module

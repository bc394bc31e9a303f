' Seeds a RegexItems file of ready-made patterns that group files by extension, and opens that
' file for the user to edit. The file is created only when it is absent, so the user's edits
' survive later calls. EditDefaultItems calls the creation step first, so there is a file to open.
Imports FW.ExtensionMethods
Imports FW.AppFramework.Logging

Namespace Core


    <Xml.Serialization.XmlType("FS.Main.Core.Matches")> _
    Friend Class Matches


        ''' <summary>
        ''' Creates the default regular expressions source items used. These can then be loaded and used by the user.
        ''' </summary>
        Friend Shared Sub CreateDefaultItems()
            ' Returns before building anything whenever the file exists, even if it holds other or
            ' fewer items.
            If FW.IO.File.Exists(Startup.App.Locations.File.Custom("RegexItems")).Item1 Then Return
            Dim items As New List(Of FS.Plugins.RegexItem)
            ' Each extension pattern ends in \.(ext|...)$, so only the final extension counts:
            ' song.mp3 matches Audio, but mp3.txt does not.
            items.Add(New FS.Plugins.RegexItem("&3D", "\.(3dmf|3dm|3mf|3ds|abc|ac|amf|an8|aoi|b3d|blend|block|c4d|cal3d|ccp4|cob|core3d|ctm|dae|dff|dpm|dts|eeg|fact|fbx|g|glm|iob|jas|lwo|lws|lxo|ma|max|mb|md2|md3|mdx|mesh|mm3d|mpo|mrc|nif|obj|off|ogex|ply|prc|prt|pov|r3d|rwx|sia|sib|skp|sldsam|sldprt|smd|u3d|vim|vrml97|vue|vwx|wings|w3d|x|x3d|z3d)$"))
            items.Add(New FS.Plugins.RegexItem("App&lication", "\.(exe|com|cpl|application|msi|msp|scr|hta|msc|jar)$"))
            items.Add(New FS.Plugins.RegexItem("A&rchive", "\.(cab|7z|ace|alz|at3|bke|arc|arj|bkf|bz2|bzip2|dmg|egt|ecab|gz|gzip|ipg|lha|lzh|lzip|lz|lzo|lzma|lzx|osz|pak|par|par2|pyk|rar|sit|skb|tar|tgz|tib|uha|viv|vol|vsa|wax|zoo|zip|iso|nrg|adf|adz|dms|dsk|d64|sdi|mds|mdx|cdi|cue|cif|c2d|dda|b6t)$"))
            items.Add(New FS.Plugins.RegexItem("&Audio", "\.(mp3|flac|ogg|aif|aiff|aac|alac|amr|wav|gsm|mpc|msv|ra|vox|wma|mpga|mid|midi)$"))
            items.Add(New FS.Plugins.RegexItem("Data&base", "\.(4db|4dd|db|dbf|fdb|fp|fp3|fp5|fp7|frm|gdb|gtable|kexi|kexic|kexis|ldb|mda|mdb|adp|mde|mdf|myd|myi|ncf|nsf|ntf|nv2|odb|ora|pcontact|pdb|pdi|pdx|prc|sql|rec|rel|rin|sdb|sdf|sqlite|udl|wadata|waindx|wamodel|wajournal|wdb|wmdb)$"))
            items.Add(New FS.Plugins.RegexItem("&Document", "\.(txt|doc|docx|docm|dot|dotx|jso|pdf|epub|pub|ans|mobi|wps|odt|xps|rtf|xml|dotm|xlsm|xltm|xlam|pptm|potm|ppam|ppsm|sldm)$"))
            items.Add(New FS.Plugins.RegexItem("&Font", "\.(abf|afm|bdf|bmf|fnt|fon|mgf|otf|pcf|pfa|pfb|pfm|afm|fond|sfd|snf|tdf|tfm|ttf|woff)$"))
            items.Add(New FS.Plugins.RegexItem("&Image", "\.(png|jpg|gif|bmp|tif|tiff|pcx|tga|jp2|icc|icm|dib|ase|art|cr2|cut|dds|djvu|exif|gpl|grf|icns|ico|iff|jps|pcx|3dv|amf|awg|ai|cgm|cdr|cmx|dxf|e2d|egt|eps|fs|gbr|odg|svg|stl|vrml|x3d|sxd|v2d|vnd|wmf|emf|art|xar)$"))
            items.Add(New FS.Plugins.RegexItem("&Script", "\.(bat|cmd|vb|vbs|js|jse|ws|wsf|wsc|wsh|ps1|ps1xml|ps2|ps2xml|ps3|ps3xml|psc1|psc2|psc3|msh|msh1|msh2|mshxml|msh1xml|msh2xml|scf)$"))
            ' Unlike the others, this pattern has no anchor, so it matches these names anywhere in
            ' the text; \$ is a literal dollar sign.
            items.Add(New FS.Plugins.RegexItem("S&ystem", "Boot\.ini|Hiberfil\.sys|Ntdetect\.com|Pagefile\.sys|Ntbootdd\.sys|Win32k\.sys|System Volume Information|\$RECYCLE\.BIN|RECYCLER"))
            items.Add(New FS.Plugins.RegexItem("&Video", "\.(avi|mp4|divx|webm|flv|wmv|rm|mkv|m4v|mpg|mpeg|mov)$"))
            Try
                ' Written indented, so the file stays readable when opened for editing.
                items.SaveAsJson(Startup.App.Locations.File.Custom("RegexItems"), FW.IO.File.Serializer.SerializerOptions.Indented)
            Catch ex As Exception
                ' A write failure is logged and swallowed, so callers never see an error.
                Startup.App.Logging.Add(String.Format("Couldn't create default regex items: {0}", ex.Message), LogLevel.Information, "Locations.CreateDefaultRegularExpressionItems")
            End Try
        End Sub


        Friend Shared Sub EditDefaultItems()
            CreateDefaultItems()
            ' Opens the file itself through Launch rather than a window in this program.
            Startup.App.Locations.File.Custom("RegexItems").Launch()
        End Sub


    End Class


End Namespace

Namespace My.Resources

    Partial Friend Class WinFormStrings

        '''<summary>
        '''  Looks up a localized string similar to total,.
        '''</summary>
        Friend Shared ReadOnly Property sMsg5_fPrecipTotal() As String
            Get
                Return ResourceManager.GetString("sMsg5_fPrecipTotal", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to seismic.
        '''</summary>
        Friend Shared ReadOnly Property sMsg5_fSeismicEdit() As String
            Get
                Return ResourceManager.GetString("sMsg5_fSeismicEdit", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to <html><font face=&quot;Arial&quot; size=&quot;3&quot;>This is an automated message.&lt;br>
        '''Following action has been performed in the software ESY Monitoring.&lt;br />&lt;/br> &lt;br />&lt;/br> User: {0}&lt;br />&lt;/br> 
        '''Project: {1} &lt;/br> &lt;br /&gt; &lt;/br&gt;&lt;Table border=&quot;1&quot; cellpadding=&quot;3&quot;&gt;&lt;tr&gt;
        '''&lt;td&gt;Parameter&lt;/td&gt;
        '''&lt;td&gt;Insert&lt;/td&gt;
        '''&lt;td&gt;Change&lt;/td&gt;
        '''&lt;td&gt;Delete&lt;/td&gt;
        '''&lt;td&gt;Send&lt;/td&gt;&lt;/tr&gt;&lt;tr&gt;
        '''&lt;td&gt; Precip_Total &lt;/td&gt;
        '''&lt;td&gt;{2}&lt;/td&gt;
        '''&lt;td&gt;{3}&lt;/td&gt;
        '''&lt;td&gt;{4}&lt;/td&gt;
        '''&lt;td&gt;{5}&lt;/td&gt;
        '''&lt;/tr&gt;&lt;/Table&gt;
        '''&lt;/font&gt;&lt;/html&gt;.
        '''</summary>
        Friend Shared ReadOnly Property sMsg5_fSendMessageAdmin() As String
            Get
                Return ResourceManager.GetString("sMsg5_fSendMessageAdmin", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to inclination.
        '''</summary>
        Friend Shared ReadOnly Property sMsg5_fTiltEdit() As String
            Get
                Return ResourceManager.GetString("sMsg5_fTiltEdit", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Convergence greater than.
        '''</summary>
        Friend Shared ReadOnly Property sMsg5_fWarningConverg() As String
            Get
                Return ResourceManager.GetString("sMsg5_fWarningConverg", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to The length of the object that will be input.
        '''</summary>
        Friend Shared ReadOnly Property sMsg50_fAdd_Object() As String
            Get
                Return ResourceManager.GetString("sMsg50_fAdd_Object", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Convergence Monitoring.
        '''</summary>
        Friend Shared ReadOnly Property sMsg50_fConvergence() As String
            Get
                Return ResourceManager.GetString("sMsg50_fConvergence", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to To edit any type of documents with any number of files.
        '''</summary>
        Friend Shared ReadOnly Property sMsg50_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sMsg50_fGTMGeolDok", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Measuring well head elevation.
        '''</summary>
        Friend Shared ReadOnly Property sMsg50_fHGEdit() As String
            Get
                Return ResourceManager.GetString("sMsg50_fHGEdit", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to The depth of the beginning of the object that will be entered.
        '''</summary>
        Friend Shared ReadOnly Property sMsg51_fAdd_Object() As String
            Get
                Return ResourceManager.GetString("sMsg51_fAdd_Object", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Convergence measurement calculated by the change in the combined distance between the wall.
        '''</summary>
        Friend Shared ReadOnly Property sMsg51_fConvergence() As String
            Get
                Return ResourceManager.GetString("sMsg51_fConvergence", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to To specify the type of document being inputted.
        '''</summary>
        Friend Shared ReadOnly Property sMsg51_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sMsg51_fGTMGeolDok", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to The well head is at or below the level determined in the project, the color of serves when the measurement results displayed in graph form is blue.
        '''</summary>
        Friend Shared ReadOnly Property sMsg51_fHGEdit() As String
            Get
                Return ResourceManager.GetString("sMsg51_fHGEdit", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to The distance between several rails.
        '''</summary>
        Friend Shared ReadOnly Property sMsg52_fAdd_Object() As String
            Get
                Return ResourceManager.GetString("sMsg52_fAdd_Object", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Follow money up or down in tunnels.
        '''</summary>
        Friend Shared ReadOnly Property sMsg52_fConvergence() As String
            Get
                Return ResourceManager.GetString("sMsg52_fConvergence", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to To edit any type of documents with any number of files.
        '''</summary>
        Friend Shared ReadOnly Property sMsg52_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sMsg52_fGTMGeolDok", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to The concentration of water in seeping into the ground. The position of the groundwater level (phreatic) can be depicted in graph form.
        '''</summary>
        Friend Shared ReadOnly Property sMsg52_fHGEdit() As String
            Get
                Return ResourceManager.GetString("sMsg52_fHGEdit", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to The height of the location that will be inputted.
        '''</summary>
        Friend Shared ReadOnly Property sMsg53_fAdd_Object() As String
            Get
                Return ResourceManager.GetString("sMsg53_fAdd_Object", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Follow up money up / down in tunnels.
        '''</summary>
        Friend Shared ReadOnly Property sMsg53_fConvergence() As String
            Get
                Return ResourceManager.GetString("sMsg53_fConvergence", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to To specify the type of document being entered.
        '''</summary>
        Friend Shared ReadOnly Property sMsg53_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sMsg53_fGTMGeolDok", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Distance between the top ground until the top of groundwater or piezometer.
        '''</summary>
        Friend Shared ReadOnly Property sMsg53_fHGEdit() As String
            Get
                Return ResourceManager.GetString("sMsg53_fHGEdit", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to The position of the location that will be inputted.
        '''</summary>
        Friend Shared ReadOnly Property sMsg54_fAdd_Object() As String
            Get
                Return ResourceManager.GetString("sMsg54_fAdd_Object", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Horizontal convergence and vertical convergence.
        '''</summary>
        Friend Shared ReadOnly Property sMsg54_fConvergence() As String
            Get
                Return ResourceManager.GetString("sMsg54_fConvergence", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to To specify the status of the document.
        '''</summary>
        Friend Shared ReadOnly Property sMsg54_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sMsg54_fGTMGeolDok", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to The length of the surface from the ground surface to the ground surface.
        '''</summary>
        Friend Shared ReadOnly Property sMsg54_fHGEdit() As String
            Get
                Return ResourceManager.GetString("sMsg54_fHGEdit", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to The height of the object that will be inputted.
        '''</summary>
        Friend Shared ReadOnly Property sMsg55_fAdd_Object() As String
            Get
                Return ResourceManager.GetString("sMsg55_fAdd_Object", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to To specify the status of the document.
        '''</summary>
        Friend Shared ReadOnly Property sMsg55_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sMsg55_fGTMGeolDok", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Depth of the top soil to the soil surface.
        '''</summary>
        Friend Shared ReadOnly Property sMsg55_fHGEdit() As String
            Get
                Return ResourceManager.GetString("sMsg55_fHGEdit", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to To specify the type of permit being entered.
        '''</summary>
        Friend Shared ReadOnly Property sMsg56_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sMsg56_fGTMGeolDok", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Thickness of the soil layer. The color code used to display graph soil layer covering more than the data measurement results in graph form.
        '''</summary>
        Friend Shared ReadOnly Property sMsg56_fHGEdit() As String
            Get
                Return ResourceManager.GetString("sMsg56_fHGEdit", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to To specify which inputs.
        '''</summary>
        Friend Shared ReadOnly Property sMsg57_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sMsg57_fGTMGeolDok", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Distance from any place up to the surface.
        '''</summary>
        Friend Shared ReadOnly Property sMsg57_fHGEdit() As String
            Get
                Return ResourceManager.GetString("sMsg57_fHGEdit", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to To specify a subject matter.
        '''</summary>
        Friend Shared ReadOnly Property sMsg58_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sMsg58_fGTMGeolDok", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to The rubble. Rubble can be displayed in the form of a diagram stick.
        '''</summary>
        Friend Shared ReadOnly Property sMsg58_fHGEdit() As String
            Get
                Return ResourceManager.GetString("sMsg58_fHGEdit", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to To enter the information station electronic images or other information in images.
        '''</summary>
        Friend Shared ReadOnly Property sMsg59_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sMsg59_fGTMGeolDok", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Distance from any place up to the surface deformation that occurred.
        '''</summary>
        Friend Shared ReadOnly Property sMsg59_fHGEdit() As String
            Get
                Return ResourceManager.GetString("sMsg59_fHGEdit", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg6_fAdd_Object() As String
            Get
                Return ResourceManager.GetString("sMsg6_fAdd_Object", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to How to add a type of monitoring.
        '''</summary>
        Friend Shared ReadOnly Property sMsg6_fAdd_TypMon() As String
            Get
                Return ResourceManager.GetString("sMsg6_fAdd_TypMon", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Click &apos;Areas&apos; for the project area management.
        '''</summary>
        Friend Shared ReadOnly Property sMsg6_fAddArea() As String
            Get
                Return ResourceManager.GetString("sMsg6_fAddArea", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to The document can be a letter, report, certificate, pictures, and various other types of files.
        '''</summary>
        Friend Shared ReadOnly Property sMsg6_fAddDocs() As String
            Get
                Return ResourceManager.GetString("sMsg6_fAddDocs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to How to import ALL data from 1 sub-directory contained&lt;br>
        '''several ASCII files that have been&lt;br>
        '''in the same format.
        '''</summary>
        Friend Shared ReadOnly Property sMsg6_fASCIIDataImportOption() As String
            Get
                Return ResourceManager.GetString("sMsg6_fASCIIDataImportOption", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Here, we show the information of monitors and measuring instruments installed in the stations observation of one project area. If you want more detail information about the formula used here. &lt;br /&gt; Please visit Site Guide facility.
        '''</summary>
        Friend Shared ReadOnly Property sMsg6_fBHinfo() As String
            Get
                Return ResourceManager.GetString("sMsg6_fBHinfo", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Convergence measurement in the tunnel, the result is another form of deformation which is a change of distance between the wall and floor top to bottom, right or left. Added to the Displacement vector and displacement in y and z direction, this should be measured every time tunnel excavation still in progress.
        '''</summary>
        Friend Shared ReadOnly Property sMsg6_fConvergence() As String
            Get
                Return ResourceManager.GetString("sMsg6_fConvergence", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Click &apos;Delete&apos; to delete areas from the project.
        '''</summary>
        Friend Shared ReadOnly Property sMsg6_fDeleteArea() As String
            Get
                Return ResourceManager.GetString("sMsg6_fDeleteArea", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Here document can be a letter, report, certificate, pictures and various other types of files.
        '''</summary>
        Friend Shared ReadOnly Property sMsg6_fDocuments() As String
            Get
                Return ResourceManager.GetString("sMsg6_fDocuments", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Access rights to enter user data differ, so here can&apos;t entering some column.&lt;br /&gt; Please ask admin to increase your access.
        '''</summary>
        Friend Shared ReadOnly Property sMsg6_fEditUser() As String
            Get
                Return ResourceManager.GetString("sMsg6_fEditUser", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Click &apos;Select&apos; to save all data inputted.
        '''</summary>
        Friend Shared ReadOnly Property sMsg6_fGeneralSelect() As String
            Get
                Return ResourceManager.GetString("sMsg6_fGeneralSelect", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to To edit any type of documents with any number of files.
        '''</summary>
        Friend Shared ReadOnly Property sMsg6_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sMsg6_fGTMGeolDok", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Water level measured directly in the borehole. Water level changes due to recharge and groundwater flow, water level monitoring can be used to predict changes in stability.
        '''</summary>
        Friend Shared ReadOnly Property sMsg6_fHGEdit() As String
            Get
                Return ResourceManager.GetString("sMsg6_fHGEdit", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Inclinometer can be used to measure tilt horizontal or vertical even. Inclinometry can provide information on the depth and rate of deformation. This measurement is recommended for the phenomena with the horizontal displacement.
        '''</summary>
        Friend Shared ReadOnly Property sMsg6_fInklinoEdit() As String
            Get
                Return ResourceManager.GetString("sMsg6_fInklinoEdit", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to The numbers in monitoring can&apos;t be read exactly because station and monitoring distance, here some methode to calculate reading with linear interpolation that can help you to arrange monitoring data in detail.
        '''</summary>
        Friend Shared ReadOnly Property sMsg6_fInterpolation() As String
            Get
                Return ResourceManager.GetString("sMsg6_fInterpolation", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to To login as the authorized personnel. Software allows the user to save and search information specific to each project based on the area.
        '''</summary>
        Friend Shared ReadOnly Property sMsg6_fLogIn() As String
            Get
                Return ResourceManager.GetString("sMsg6_fLogIn", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Using this window maps will be displayed the area selected on the &apos;Projects&apos; window. The yellow area on the right side is an area that includes all the project.&lt;br /&gt; Hold down &apos;Scroll&apos; in the middle of the mouse above the map to zoom.&lt;br /&gt; Hold down and drug the mouse over the map for moves.&lt;br /&gt; The location of the monitoring point can be seen after the next step is monitoring &apos;Stations&apos;.
        '''</summary>
        Friend Shared ReadOnly Property sMsg6_fMap() As String
            Get
                Return ResourceManager.GetString("sMsg6_fMap", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Each project has a particular weather station. Here displayed maps or stations based on the location and data measured rainfall per month depicted in graph form.
        '''</summary>
        Friend Shared ReadOnly Property sMsg6_fMeteo() As String
            Get
                Return ResourceManager.GetString("sMsg6_fMeteo", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to The data to be ascended monitoring is above limits that have been set,&lt;br /&gt;
        '''This condition occurs the monitoring results exceed the limit that has been set&lt;br /&gt;
        '''to send out early warnings via email.
        '''</summary>
        Friend Shared ReadOnly Property sMsg6_fOverLimit() As String
            Get
                Return ResourceManager.GetString("sMsg6_fOverLimit", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to A Certain month per year.
        '''</summary>
        Friend Shared ReadOnly Property sMsg6_fPrecipTotal() As String
            Get
                Return ResourceManager.GetString("sMsg6_fPrecipTotal", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Seismic monitoring in the mining, used to monitor earthquake tremors that arise because of mining activity, as a means of early warning or to give early warning outburst and overbreak. With monitoring can be run evacuation procedures if the measurement result in an earthquake that can be dangerous.
        '''</summary>
        Friend Shared ReadOnly Property sMsg6_fSeismicEdit() As String
            Get
                Return ResourceManager.GetString("sMsg6_fSeismicEdit", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Convergence greater than.
        '''</summary>
        Friend Shared ReadOnly Property sMsg6_fWarningConverg() As String
            Get
                Return ResourceManager.GetString("sMsg6_fWarningConverg", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to To specify the type of permit being entered.
        '''</summary>
        Friend Shared ReadOnly Property sMsg60_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sMsg60_fGTMGeolDok", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Thick rubble cover the station. Boundary between the topsoil to garbage.
        '''</summary>
        Friend Shared ReadOnly Property sMsg60_fHGEdit() As String
            Get
                Return ResourceManager.GetString("sMsg60_fHGEdit", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to To edit any type of documents with any number of files.
        '''</summary>
        Friend Shared ReadOnly Property sMsg61_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sMsg61_fGTMGeolDok", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Refers to properties the soil layers encountered the station. Soil name (lithology), soil density (soil density), ...
        '''</summary>
        Friend Shared ReadOnly Property sMsg61_fHGEdit() As String
            Get
                Return ResourceManager.GetString("sMsg61_fHGEdit", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to To edit any type of documents with any number of files.
        '''</summary>
        Friend Shared ReadOnly Property sMsg62_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sMsg62_fGTMGeolDok", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to The slope where stations were.
        '''</summary>
        Friend Shared ReadOnly Property sMsg62_fHGEdit() As String
            Get
                Return ResourceManager.GetString("sMsg62_fHGEdit", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to To edit any type of documents with any number of files.
        '''</summary>
        Friend Shared ReadOnly Property sMsg63_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sMsg63_fGTMGeolDok", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Distance of the station to the excavation activity in the tunnel excavation progress.
        '''</summary>
        Friend Shared ReadOnly Property sMsg63_fHGEdit() As String
            Get
                Return ResourceManager.GetString("sMsg63_fHGEdit", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to To specify which inputs.
        '''</summary>
        Friend Shared ReadOnly Property sMsg64_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sMsg64_fGTMGeolDok", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Relative distance of a parameter with the previous parameters. This parameter can also be the distance between the top ground up to the groundwater level.
        '''</summary>
        Friend Shared ReadOnly Property sMsg64_fHGEdit() As String
            Get
                Return ResourceManager.GetString("sMsg64_fHGEdit", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to To specify a subject matter.
        '''</summary>
        Friend Shared ReadOnly Property sMsg65_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sMsg65_fGTMGeolDok", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to The measured distance from one location to another location.
        '''</summary>
        Friend Shared ReadOnly Property sMsg65_fHGEdit() As String
            Get
                Return ResourceManager.GetString("sMsg65_fHGEdit", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to To enter the information station electronic images or other information in images.
        '''</summary>
        Friend Shared ReadOnly Property sMsg66_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sMsg66_fGTMGeolDok", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Dip of the stratigraphic layers encountered. The tilt can also refer rock mass discontinuity which discovered.
        '''</summary>
        Friend Shared ReadOnly Property sMsg66_fHGEdit() As String
            Get
                Return ResourceManager.GetString("sMsg66_fHGEdit", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to To specify the type of permit being entered.
        '''</summary>
        Friend Shared ReadOnly Property sMsg67_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sMsg67_fGTMGeolDok", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Thickness of soil layers encountered.
        '''</summary>
        Friend Shared ReadOnly Property sMsg67_fHGEdit() As String
            Get
                Return ResourceManager.GetString("sMsg67_fHGEdit", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to To specify the status of the document.
        '''</summary>
        Friend Shared ReadOnly Property sMsg68_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sMsg68_fGTMGeolDok", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Thickness of the top soil.
        '''</summary>
        Friend Shared ReadOnly Property sMsg68_fHGEdit() As String
            Get
                Return ResourceManager.GetString("sMsg68_fHGEdit", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to To edit any type of documents with any number of files.
        '''</summary>
        Friend Shared ReadOnly Property sMsg69_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sMsg69_fGTMGeolDok", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to The length of a planar surface.
        '''</summary>
        Friend Shared ReadOnly Property sMsg69_fHGEdit() As String
            Get
                Return ResourceManager.GetString("sMsg69_fHGEdit", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to How to add new object.
        '''</summary>
        Friend Shared ReadOnly Property sMsg7_fAdd_Object() As String
            Get
                Return ResourceManager.GetString("sMsg7_fAdd_Object", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Add &apos;Convergence Monitoring&apos;, &apos;Eyeball&apos;, &apos;Groundwater&apos;, &apos;Inclinometer&apos;, &apos;Piezometer&apos;, &apos;Rainfall&apos;, &apos;Seismic&apos; and &apos;Subsidence&apos; for new monitoring.&lt;br /&gt; Not all objects can be applied on each monitoring or station. Each monitoring can only select objects with the right types.
        '''</summary>
        Friend Shared ReadOnly Property sMsg7_fAdd_TypMon() As String
            Get
                Return ResourceManager.GetString("sMsg7_fAdd_TypMon", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to How to add a new area.
        '''</summary>
        Friend Shared ReadOnly Property sMsg7_fAddArea() As String
            Get
                Return ResourceManager.GetString("sMsg7_fAddArea", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to The document can be a letter, report, certificate, pictures, and various other types of files.
        '''</summary>
        Friend Shared ReadOnly Property sMsg7_fAddDocs() As String
            Get
                Return ResourceManager.GetString("sMsg7_fAddDocs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to How to import the data from 1 file contained in several&lt;br>
        '''ASCII files that have been&lt;br>
        '''in the same format.
        '''</summary>
        Friend Shared ReadOnly Property sMsg7_fASCIIDataImportOption() As String
            Get
                Return ResourceManager.GetString("sMsg7_fASCIIDataImportOption", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Newly added column that separates observations within a project can be displayed based on the type of monitoring. Monitoring results table can be sorted by date or numerical.
        '''</summary>
        Friend Shared ReadOnly Property sMsg7_fBHinfo() As String
            Get
                Return ResourceManager.GetString("sMsg7_fBHinfo", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Distance Convergence. Measurement of the change caused by the progress of excavation of the tunnel, mine.
        '''</summary>
        Friend Shared ReadOnly Property sMsg7_fConvergence() As String
            Get
                Return ResourceManager.GetString("sMsg7_fConvergence", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Click &apos;Delete&apos; to erase one from the project&apos;s area.
        '''</summary>
        Friend Shared ReadOnly Property sMsg7_fDeleteArea() As String
            Get
                Return ResourceManager.GetString("sMsg7_fDeleteArea", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Here document can be a letter, report, certificate, pictures and various other types of files.
        '''</summary>
        Friend Shared ReadOnly Property sMsg7_fDocuments() As String
            Get
                Return ResourceManager.GetString("sMsg7_fDocuments", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Some column only viewer.&lt;br /&gt; Access rights to enter user data differ, so here can&apos;t entering some column.&lt;br /&gt; Please ask admin to increase your access to write.
        '''</summary>
        Friend Shared ReadOnly Property sMsg7_fEditUser() As String
            Get
                Return ResourceManager.GetString("sMsg7_fEditUser", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to To edit any type of documents with any number of files.
        '''</summary>
        Friend Shared ReadOnly Property sMsg7_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sMsg7_fGTMGeolDok", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Depth of water measurements from the surface of the water level. This measurement is also used to measure the depth of the float Inclinometer.&lt;br /&gt; Number measurement results can be displayed along with a graph that represents the shape of the data plotted over the time horizontal and distance of measurement results of the vertical object.
        '''</summary>
        Friend Shared ReadOnly Property sMsg7_fHGEdit() As String
            Get
                Return ResourceManager.GetString("sMsg7_fHGEdit", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Inclinometer can be used to measure tilt horizontal or vertical even. Inclinometry can provide information on the depth and rate of deformation. This measurement is recommended for the phenomena with the horizontal displacement.
        '''</summary>
        Friend Shared ReadOnly Property sMsg7_fInklinoEdit() As String
            Get
                Return ResourceManager.GetString("sMsg7_fInklinoEdit", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to The calculation results inputs to be smooth and easy to read.
        '''</summary>
        Friend Shared ReadOnly Property sMsg7_fInterpolation() As String
            Get
                Return ResourceManager.GetString("sMsg7_fInterpolation", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to From here the account login is needed, this is for protect your data from incapacity. &lt;br /&gt; Forgot your password? &lt;br /&gt; Please contact the Administrator.
        '''</summary>
        Friend Shared ReadOnly Property sMsg7_fLogIn() As String
            Get
                Return ResourceManager.GetString("sMsg7_fLogIn", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to You can drag into your computer or save it as a PDF file.
        '''</summary>
        Friend Shared ReadOnly Property sMsg7_fMap() As String
            Get
                Return ResourceManager.GetString("sMsg7_fMap", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Each project has a particular weather station. Here displayed maps or stations based on the location and data measured rainfall per month depicted in graph form.
        '''</summary>
        Friend Shared ReadOnly Property sMsg7_fMeteo() As String
            Get
                Return ResourceManager.GetString("sMsg7_fMeteo", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to A Certain month per year.
        '''</summary>
        Friend Shared ReadOnly Property sMsg7_fPrecipTotal() As String
            Get
                Return ResourceManager.GetString("sMsg7_fPrecipTotal", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Here tells monitoring class.
        '''</summary>
        Friend Shared ReadOnly Property sMsg70_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sMsg70_fGTMGeolDok", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to  Here tells the monitoring class.
        '''</summary>
        Friend Shared ReadOnly Property sMsg70_fHGEdit() As String
            Get
                Return ResourceManager.GetString("sMsg70_fHGEdit", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to The standard shared by the extension does not have the date and time when the file is is edited.&lt;br /&gt; User can not distinguish between two files that have almost identical extension. So it is recommended to save multiple files of different extensions to different folders.
        '''</summary>
        Friend Shared ReadOnly Property sMsg71_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sMsg71_fGTMGeolDok", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to For asked permits is unique value.
        '''</summary>
        Friend Shared ReadOnly Property sMsg71_fHGEdit() As String
            Get
                Return ResourceManager.GetString("sMsg71_fHGEdit", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to The thicker the rubble, the more should be removed.
        '''</summary>
        Friend Shared ReadOnly Property sMsg72_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sMsg72_fGTMGeolDok", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to For stations that have a monitoring soil type or measurement of the inclination (inclinometer) should be completed manually in the Site Guide Module.
        '''</summary>
        Friend Shared ReadOnly Property sMsg72_fHGEdit() As String
            Get
                Return ResourceManager.GetString("sMsg72_fHGEdit", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to The measured value of the slope. Positive values if the station has a slope greater than the slope of the project area.
        '''</summary>
        Friend Shared ReadOnly Property sMsg73_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sMsg73_fGTMGeolDok", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to measured in groundwater monitoring was used to find out how much the water level is above the water level on the previous measurement.
        '''</summary>
        Friend Shared ReadOnly Property sMsg73_fHGEdit() As String
            Get
                Return ResourceManager.GetString("sMsg73_fHGEdit", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to A type must be specified for permits in the database.
        '''</summary>
        Friend Shared ReadOnly Property sMsg74_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sMsg74_fGTMGeolDok", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Used for documents related to stations that have been recorded in the document.
        '''</summary>
        Friend Shared ReadOnly Property sMsg74_fHGEdit() As String
            Get
                Return ResourceManager.GetString("sMsg74_fHGEdit", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Tunnel excavation or mining activities that most affect the station measurement.
        '''</summary>
        Friend Shared ReadOnly Property sMsg75_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sMsg75_fGTMGeolDok", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to station that has the smallest relative distance to adjacent stations, known as Bench Mark being recorded in the Project Data.&lt;br /&gt;
        '''Bench Mark is describes as a reference point in the project.
        '''</summary>
        Friend Shared ReadOnly Property sMsg75_fHGEdit() As String
            Get
                Return ResourceManager.GetString("sMsg75_fHGEdit", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Distance selected on either the existing stations.
        '''</summary>
        Friend Shared ReadOnly Property sMsg76_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sMsg76_fGTMGeolDok", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to The measured distance between the stations.
        '''</summary>
        Friend Shared ReadOnly Property sMsg76_fHGEdit() As String
            Get
                Return ResourceManager.GetString("sMsg76_fHGEdit", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Pictures showing the circumstances that occurred at the station.
        '''</summary>
        Friend Shared ReadOnly Property sMsg77_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sMsg77_fGTMGeolDok", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Lithology recorded in BHinfo Table (Station Information), rocks that classified as the layer. Graph represents the type of West surely soil compiled from the koordinat data at the station. Overlayer rock mass graph represents the inclination served as graph and can be seen in BHinfo Table (Station Information). There are 2 types of tilt that represents two types of distance measured; slope distance and plane distance, which can be read in BHinfo table (Station Information). Lithology values entered manually are from the database.
        '''</summary>
        Friend Shared ReadOnly Property sMsg77_fHGEdit() As String
            Get
                Return ResourceManager.GetString("sMsg77_fHGEdit", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to To batch input documents.
        '''</summary>
        Friend Shared ReadOnly Property sMsg78_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sMsg78_fGTMGeolDok", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to The concentration of water in the ground. Location of the groundwater level also can be depicted in graph form.
        '''</summary>
        Friend Shared ReadOnly Property sMsg78_fHGEdit() As String
            Get
                Return ResourceManager.GetString("sMsg78_fHGEdit", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to the object can be displayed as a stick diagram&lt;br /&gt;
        '''and becomes part of the primary data for the monitoring.
        '''</summary>
        Friend Shared ReadOnly Property sMsg79_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sMsg79_fGTMGeolDok", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Here tells monitoring subclass.
        '''</summary>
        Friend Shared ReadOnly Property sMsg79_fHGEdit() As String
            Get
                Return ResourceManager.GetString("sMsg79_fHGEdit", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg8_fAdd_Object() As String
            Get
                Return ResourceManager.GetString("sMsg8_fAdd_Object", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg8_fAdd_TypMon() As String
            Get
                Return ResourceManager.GetString("sMsg8_fAdd_TypMon", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg8_fAddArea() As String
            Get
                Return ResourceManager.GetString("sMsg8_fAddArea", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg8_fAddDocs() As String
            Get
                Return ResourceManager.GetString("sMsg8_fAddDocs", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg8_fASCIIDataImportOption() As String
            Get
                Return ResourceManager.GetString("sMsg8_fASCIIDataImportOption", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg8_fBHinfo() As String
            Get
                Return ResourceManager.GetString("sMsg8_fBHinfo", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Monitoring Class.
        '''</summary>
        Friend Shared ReadOnly Property sMsg8_fConvergence() As String
            Get
                Return ResourceManager.GetString("sMsg8_fConvergence", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Click &apos;Delete&apos; to erase the area of ​​the project.
        '''</summary>
        Friend Shared ReadOnly Property sMsg8_fDeleteArea() As String
            Get
                Return ResourceManager.GetString("sMsg8_fDeleteArea", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Import datatype as:&lt;br>
        ''' Discharge&lt;br>
        ''' EC&lt;br>
        ''' Groundwater level&lt;br>
        ''' pH&lt;br>
        ''' TDS&lt;br>
        ''' Turbidity &lt;br>
        ''' Extension of the standard files ASCII (*. Txt), Textfiles (Tab Delimited) (*. Txt) and Comma Separated Values ​​(*. Csv). From the time of import can see data in the tool Site Guide Graph.
        '''</summary>
        Friend Shared ReadOnly Property sMsg8_fDocuments() As String
            Get
                Return ResourceManager.GetString("sMsg8_fDocuments", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Some column only viewer (horizontal location and elevation can be read but not with the editor)&lt;br /&gt; Access rights to enter user data differ, so here can&apos;t entering some column.&lt;br /&gt; Please ask admin to increase your access .
        '''</summary>
        Friend Shared ReadOnly Property sMsg8_fEditUser() As String
            Get
                Return ResourceManager.GetString("sMsg8_fEditUser", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to To edit any type of documents with any number of files.
        '''</summary>
        Friend Shared ReadOnly Property sMsg8_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sMsg8_fGTMGeolDok", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Four parameters must be input horizontal location, elevation, depth of drilling and depth of groundwater borehole (well), also completed by other supporting data such as the date of installation, a decision is made, project area, type of monitoring and date of decision.&lt;br /&gt; Number measurement results can be displayed along with a graph that represents the shape of the data plotted over the time horizontal and distance of measurement results of the vertical object.
        '''</summary>
        Friend Shared ReadOnly Property sMsg8_fHGEdit() As String
            Get
                Return ResourceManager.GetString("sMsg8_fHGEdit", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to &apos;Tilt&apos; can be used to measure the horizontal or vertical tilt. Inklinometer inputs&lt;br /&gt;
        '''can provide information on the depth of the deformation and the speed activity in deformation. This&lt;br /&gt;
        '''can be a measurement taking into account the phenomenon of vertical displacements.
        '''</summary>
        Friend Shared ReadOnly Property sMsg8_fInklinoEdit() As String
            Get
                Return ResourceManager.GetString("sMsg8_fInklinoEdit", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Software has been develop to interpolate the value of the monitoring data in tabular form &apos;Measurement&apos;, so the process at the time of the inputs can be predefined default value for all monitoring using an interpolation of data retrieval at the time of monitoring including at the time of monitoring.
        '''</summary>
        Friend Shared ReadOnly Property sMsg8_fInterpolation() As String
            Get
                Return ResourceManager.GetString("sMsg8_fInterpolation", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to From here the insert and the data is documented monitoring information. Account Logon to prevent Unauthorize access to change data. Select on the Projects field to initiate areas into the state of the data monitoring project.&lt;br /&gt; Program controller for the monitoring station summary documents with formats: Monitoring Data: location, distance, gradient, convergence, piezometer height, groundwater table level, etc.. Information Station: station name, slope, ... Information Project: project manager, company name etc.. Source Code Tool ESY monitoring can be downloaded via GitHub.
        '''</summary>
        Friend Shared ReadOnly Property sMsg8_fLogIn() As String
            Get
                Return ResourceManager.GetString("sMsg8_fLogIn", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Using this window maps will be displayed the area selected on the &apos;Projects&apos; window. The yellow area on the right side is an area that includes all the project.&lt;br /&gt; Hold &apos;Scroll&apos; in the middle of the mouse above the map to zoom. Hold and drug the mouse over the map for moves. The location of the monitoring point can be seen after the next step is monitoring &apos;Stations&apos;.&lt;br /&gt; There are three categories tool that apply to maps:&lt;br /&gt; - The zoom and move as already described above. To wake or cancel the zoom and pan, please point to the magnifying glass icon.&lt;br/&gt;- Select object. Can be multi-select by holding down the Ctrl and Shift.&lt;br /&gt;- Measure the area and length.&lt;br /&gt; Some other features of the tool:&lt;br/&gt; - Save as: Map layout plus indicators and other objects that are on the map can be saved as JPG, BMP, GIF, TIF, and PDF for later use as insert document.&lt;br /&gt; - Print: The map layout to be printed can be seen in preview mode before printing.&lt;br /&gt; - Maximize: Changes map form into full screen mode.&lt;br /&gt; - Restore: Back map forms after using Maximize.&lt;br /&gt; - Close: Close the Map form.&lt;br /&gt; Map Layers is where the object area &apos;This Project&apos; and &apos;All Projects&apos; created. The following description of each object:&lt;br /&gt; - Objects Area &apos;This Project&apos;: Area comes from a drag operation in &apos;Create rectangle&apos; into a place of objects on the map content which is in the area of ​​the project in the user&apos;s view. Areas of comes from creation on &apos;Draw area&apos; View is different.&lt;br /&gt; - Objects &apos;All Projects&apos;: Area of ​​the project data as a whole.&lt;br /&gt; - Indicator Location Stations: Station locations are displayed on the map where the data obtained from the coordinates (north and east) have been entered.&lt;br /&gt; - Symbols area: Color symbols with a heraldic circle of the area.
        '''</summary>
        Friend Shared ReadOnly Property sMsg8_fMap() As String
            Get
                Return ResourceManager.GetString("sMsg8_fMap", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Each project has a particular weather station. Here displayed maps or stations based on the location and data measured rainfall per month depicted in graph form.
        '''</summary>
        Friend Shared ReadOnly Property sMsg8_fMeteo() As String
            Get
                Return ResourceManager.GetString("sMsg8_fMeteo", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to A Certain month per year.
        '''</summary>
        Friend Shared ReadOnly Property sMsg8_fPrecipTotal() As String
            Get
                Return ResourceManager.GetString("sMsg8_fPrecipTotal", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to In stations that required the monitoring of soil type or inclination (inclinometer) is necessary to complete the manual inputs in the Site Guide Module.
        '''</summary>
        Friend Shared ReadOnly Property sMsg80_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sMsg80_fGTMGeolDok", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Piezometer is used as a measuring instrument ground water table. To calculate the height of the water level in the hole, should be included in the distance between Head Pipe to the ground surface with a label PHg.&lt;br /&gt;This value served as a constant high if the installation PHg Piezometer is not running or can not be measured.
        '''</summary>
        Friend Shared ReadOnly Property sMsg80_fHGEdit() As String
            Get
                Return ResourceManager.GetString("sMsg80_fHGEdit", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to The standard shared by the extension does not have the date and time when the file is is edited. user can not distinguish between two files that have almost identical extension. So it is recommended to save multiple files of different extensions to different folders.
        '''</summary>
        Friend Shared ReadOnly Property sMsg81_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sMsg81_fGTMGeolDok", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Each project has a unique name.
        '''</summary>
        Friend Shared ReadOnly Property sMsg81_fHGEdit() As String
            Get
                Return ResourceManager.GetString("sMsg81_fHGEdit", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Need good document name for tracking purposes. for example : name of document, title of document is needed for easy searching document.
        '''</summary>
        Friend Shared ReadOnly Property sMsg82_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sMsg82_fGTMGeolDok", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Mining activities that most affect the station measurement.
        '''</summary>
        Friend Shared ReadOnly Property sMsg82_fHGEdit() As String
            Get
                Return ResourceManager.GetString("sMsg82_fHGEdit", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to To add a project document or other important information.
        '''</summary>
        Friend Shared ReadOnly Property sMsg83_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sMsg83_fGTMGeolDok", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to The location of the station. The project area is the location of the real world. All areas have a main type of rock called Project Data Lithology.
        '''</summary>
        Friend Shared ReadOnly Property sMsg83_fHGEdit() As String
            Get
                Return ResourceManager.GetString("sMsg83_fHGEdit", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to To add data one by one.
        '''</summary>
        Friend Shared ReadOnly Property sMsg84_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sMsg84_fGTMGeolDok", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg84_fHGEdit() As String
            Get
                Return ResourceManager.GetString("sMsg84_fHGEdit", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to The area of ​​the project which can only represent 1 vertical direction in the earth. "Depth project" is usually the observed project depth.
        '''</summary>
        Friend Shared ReadOnly Property sMsg85_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sMsg85_fGTMGeolDok", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Rubble is a source of overburden related to the activity of tunnel excavation or mining.
        '''</summary>
        Friend Shared ReadOnly Property sMsg85_fHGEdit() As String
            Get
                Return ResourceManager.GetString("sMsg85_fHGEdit", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to To specify the status of the document.
        '''</summary>
        Friend Shared ReadOnly Property sMsg86_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sMsg86_fGTMGeolDok", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to List of quality soil layers. The soil layer sequence generally based on distance or elevation.
        '''</summary>
        Friend Shared ReadOnly Property sMsg86_fHGEdit() As String
            Get
                Return ResourceManager.GetString("sMsg86_fHGEdit", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to To add documents to the point of observation stations.
        '''</summary>
        Friend Shared ReadOnly Property sMsg87_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sMsg87_fGTMGeolDok", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to The distance from one place to another. The inclinometer measuring the distance measured every 50 cm in the borehole tilt of the earth.
        '''</summary>
        Friend Shared ReadOnly Property sMsg87_fHGEdit() As String
            Get
                Return ResourceManager.GetString("sMsg87_fHGEdit", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to With documents making all project information is well conveyed.
        '''</summary>
        Friend Shared ReadOnly Property sMsg88_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sMsg88_fGTMGeolDok", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Subsidence is any form of deformation of the mining, either lift, decline, or shift of a stake in the actual field.
        '''</summary>
        Friend Shared ReadOnly Property sMsg88_fHGEdit() As String
            Get
                Return ResourceManager.GetString("sMsg88_fHGEdit", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Topsoil is the most productive soil layer at an observation station.
        '''</summary>
        Friend Shared ReadOnly Property sMsg89_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sMsg89_fGTMGeolDok", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to The slope is often disturbed when the activity station. It is often determined due to the presence of a station near the "old slope".
        '''</summary>
        Friend Shared ReadOnly Property sMsg89_fHGEdit() As String
            Get
                Return ResourceManager.GetString("sMsg89_fHGEdit", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Observation of various activities that occur in tunnel excavation progress or other mining order into the monitoring result data in the Site Guide Module.
        '''</summary>
        Friend Shared ReadOnly Property sMsg9_fAdd_Object() As String
            Get
                Return ResourceManager.GetString("sMsg9_fAdd_Object", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Clinometer.
        '''</summary>
        Friend Shared ReadOnly Property sMsg9_fAdd_TypMon() As String
            Get
                Return ResourceManager.GetString("sMsg9_fAdd_TypMon", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to To create a new area.
        '''</summary>
        Friend Shared ReadOnly Property sMsg9_fAddArea() As String
            Get
                Return ResourceManager.GetString("sMsg9_fAddArea", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Document formats that can be entered into this software only; Image (gif, bmp, jpg, png and tif) and Document (pdf, doc, docx, xls, xlsx, txt and csv). It is very important in addition to the development of the software photos include documentation and assessment of a project.  Because the development of ESY Monitoring website we will develop this feature in accordance with strategies made ​​to monitoring users.
        '''</summary>
        Friend Shared ReadOnly Property sMsg9_fAddDocs() As String
            Get
                Return ResourceManager.GetString("sMsg9_fAddDocs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to How to import ALL data from all sub-directories contained&lt;br>
        '''several ASCII files&lt;br>
        '''are at one level inside the folder.
        '''</summary>
        Friend Shared ReadOnly Property sMsg9_fASCIIDataImportOption() As String
            Get
                Return ResourceManager.GetString("sMsg9_fASCIIDataImportOption", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to A monitoring project should place in the field. This place in the field is simulated by the coordinates are already in table that can be read and create an station projects. Coordinate conversion available for two types i.e Latitude and Longitude (WGS84) and UTM (Universal Transverse Mercator) in Indonesia UTM Zone 48 South.
        '''</summary>
        Friend Shared ReadOnly Property sMsg9_fBHinfo() As String
            Get
                Return ResourceManager.GetString("sMsg9_fBHinfo", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to In fact an excavation activity will encourage; good adjust, or shift the surrounding rock or soil around TDS side or opposite to the measure of tunnel (convergence).
        '''</summary>
        Friend Shared ReadOnly Property sMsg9_fConvergence() As String
            Get
                Return ResourceManager.GetString("sMsg9_fConvergence", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg9_fDeleteArea() As String
            Get
                Return ResourceManager.GetString("sMsg9_fDeleteArea", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Here document can be a letter, report, certificate, pictures and various other types of files.
        '''</summary>
        Friend Shared ReadOnly Property sMsg9_fDocuments() As String
            Get
                Return ResourceManager.GetString("sMsg9_fDocuments", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg9_fEditUser() As String
            Get
                Return ResourceManager.GetString("sMsg9_fEditUser", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg9_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sMsg9_fGTMGeolDok", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg9_fHGEdit() As String
            Get
                Return ResourceManager.GetString("sMsg9_fHGEdit", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property sMsg9_fInklinoEdit() As String
            Get
                Return ResourceManager.GetString("sMsg9_fInklinoEdit", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to login failed.
        '''</summary>
        Friend Shared ReadOnly Property sMsg9_fLogIn() As String
            Get
                Return ResourceManager.GetString("sMsg9_fLogIn", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to You can drag into your computer or save it as a PDF file.
        '''</summary>
        Friend Shared ReadOnly Property sMsg9_fMap() As String
            Get
                Return ResourceManager.GetString("sMsg9_fMap", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Rainfall is a major parameter that often influences the activity of monitoring the station. Of rainfall data obtained from the stations located in each area of ​​the project.
        '''</summary>
        Friend Shared ReadOnly Property sMsg9_fMeteo() As String
            Get
                Return ResourceManager.GetString("sMsg9_fMeteo", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Here descibe how soil type layer relates to others.
        '''</summary>
        Friend Shared ReadOnly Property sMsg90_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sMsg90_fGTMGeolDok", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Here descibe how soil type layer relates to others.
        '''</summary>
        Friend Shared ReadOnly Property sMsg90_fHGEdit() As String
            Get
                Return ResourceManager.GetString("sMsg90_fHGEdit", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to To add a compilation of documents in a type of document contained in a folder in the original format.
        '''</summary>
        Friend Shared ReadOnly Property sMsg91_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sMsg91_fGTMGeolDok", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Thickness of the topsoil next to the station.
        '''</summary>
        Friend Shared ReadOnly Property sMsg91_fHGEdit() As String
            Get
                Return ResourceManager.GetString("sMsg91_fHGEdit", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to If the path has been entered into the database then click open to open the file.
        '''</summary>
        Friend Shared ReadOnly Property sMsg92_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sMsg92_fGTMGeolDok", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Rubble is a source of the overburden due to activity of excavation of the tunnel or mine order.
        '''</summary>
        Friend Shared ReadOnly Property sMsg92_fHGEdit() As String
            Get
                Return ResourceManager.GetString("sMsg92_fHGEdit", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to TDS is a layer that covers the soil layer rubble thick or not much rubble, or no waste at all.
        '''</summary>
        Friend Shared ReadOnly Property sMsg93_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sMsg93_fGTMGeolDok", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Monitoring class. The excavation of underground or mining activities that have a large impact on the results of monitoring stations.
        '''</summary>
        Friend Shared ReadOnly Property sMsg93_fHGEdit() As String
            Get
                Return ResourceManager.GetString("sMsg93_fHGEdit", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to To add a base station in the form of documents in the original format.
        '''</summary>
        Friend Shared ReadOnly Property sMsg94_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sMsg94_fGTMGeolDok", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Distance station up to the nearest neighboring station.
        '''</summary>
        Friend Shared ReadOnly Property sMsg94_fHGEdit() As String
            Get
                Return ResourceManager.GetString("sMsg94_fHGEdit", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to To add the photos and other supporting information.
        '''</summary>
        Friend Shared ReadOnly Property sMsg95_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sMsg95_fGTMGeolDok", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Lithology layer represents various types of changes in Soil. This layer is derived from the tilt and soil types. Inclinometer can measure the distance between the tilt and the direction. Inclinometer results will be able to provide changes to the soil layers.
        '''</summary>
        Friend Shared ReadOnly Property sMsg95_fHGEdit() As String
            Get
                Return ResourceManager.GetString("sMsg95_fHGEdit", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Insert the file here in order to keep documention of the project.
        '''</summary>
        Friend Shared ReadOnly Property sMsg96_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sMsg96_fGTMGeolDok", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to The location of the vertical position of an item measured in the concentration of any water.
        '''</summary>
        Friend Shared ReadOnly Property sMsg96_fHGEdit() As String
            Get
                Return ResourceManager.GetString("sMsg96_fHGEdit", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to TDS is the topsoil that has not been affected to mining.
        '''</summary>
        Friend Shared ReadOnly Property sMsg97_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sMsg97_fGTMGeolDok", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to The steepness of the earth from the hole / borehole measured from the earth&apos;s surface.
        '''Inclinometer help to measure tilt both Dip and Dip Direction of each 50cm depth of the borehole.
        '''</summary>
        Friend Shared ReadOnly Property sMsg97_fHGEdit() As String
            Get
                Return ResourceManager.GetString("sMsg97_fHGEdit", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to To add a photo of the Station.
        '''</summary>
        Friend Shared ReadOnly Property sMsg98_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sMsg98_fGTMGeolDok", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to The depth of groundwater table.
        '''</summary>
        Friend Shared ReadOnly Property sMsg98_fHGEdit() As String
            Get
                Return ResourceManager.GetString("sMsg98_fHGEdit", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Put all the documents on the Project Area.
        '''</summary>
        Friend Shared ReadOnly Property sMsg99_fGTMGeolDok() As String
            Get
                Return ResourceManager.GetString("sMsg99_fGTMGeolDok", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to The area where the station surrounded because of the mining area or the vicinity of the station in mining activity.
        '''</summary>
        Friend Shared ReadOnly Property sMsg99_fHGEdit() As String
            Get
                Return ResourceManager.GetString("sMsg99_fHGEdit", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to This button will be led into ESY Monitoring Manual Site Guide.
        '''</summary>
        Friend Shared ReadOnly Property sMsgTitle_fBHinfo() As String
            Get
                Return ResourceManager.GetString("sMsgTitle_fBHinfo", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Soil.
        '''</summary>
        Friend Shared ReadOnly Property Soil() As String
            Get
                Return ResourceManager.GetString("Soil", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Spacing.
        '''</summary>
        Friend Shared ReadOnly Property Spacing() As String
            Get
                Return ResourceManager.GetString("Spacing", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Staff.
        '''</summary>
        Friend Shared ReadOnly Property Staff() As String
            Get
                Return ResourceManager.GetString("Staff", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Station.
        '''</summary>
        Friend Shared ReadOnly Property Station() As String
            Get
                Return ResourceManager.GetString("Station", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Stationing.
        '''</summary>
        Friend Shared ReadOnly Property Stationing() As String
            Get
                Return ResourceManager.GetString("Stationing", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Stope.
        '''</summary>
        Friend Shared ReadOnly Property Stope() As String
            Get
                Return ResourceManager.GetString("Stope", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Stroke length.
        '''</summary>
        Friend Shared ReadOnly Property Stroke_length() As String
            Get
                Return ResourceManager.GetString("Stroke_length", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Subsidence.
        '''</summary>
        Friend Shared ReadOnly Property Subsidence() As String
            Get
                Return ResourceManager.GetString("Subsidence", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Table.
        '''</summary>
        Friend Shared ReadOnly Property Table() As String
            Get
                Return ResourceManager.GetString("Table", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Top Ground to Sea Surface.
        '''</summary>
        Friend Shared ReadOnly Property TDS() As String
            Get
                Return ResourceManager.GetString("TDS", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Thickness of Hanging Wall.
        '''</summary>
        Friend Shared ReadOnly Property Thick_hang_wall() As String
            Get
                Return ResourceManager.GetString("Thick_hang_wall", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Tilt.
        '''</summary>
        Friend Shared ReadOnly Property Tilt() As String
            Get
                Return ResourceManager.GetString("Tilt", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Time.
        '''</summary>
        Friend Shared ReadOnly Property Time() As String
            Get
                Return ResourceManager.GetString("Time", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Total.
        '''</summary>
        Friend Shared ReadOnly Property Total() As String
            Get
                Return ResourceManager.GetString("Total", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Totals.
        '''</summary>
        Friend Shared ReadOnly Property Totals() As String
            Get
                Return ResourceManager.GetString("Totals", resourceCulture)
            End Get
        End Property
    End Class
End Namespace

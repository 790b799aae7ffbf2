/*
 * Builds verification project files from the setups in a ProjectData, and separately writes an NC
 * program list and the text of a .vimill settings file. CreateOutputFiles loads one XML template
 * per setup and passes the same XDocument through SetNCPrograms, SetCSysInfo, SetBlockInfo,
 * SetFixturesInfo and SetPartsInfo before saving it as a .vcproject. The Set methods export models
 * through PowerMILLAutomation and store the exported STL paths back on the SetupInfo. WritePRCFile
 * writes nc_programs.prc, whose path can then be passed to GenerateViMillFileContent. That method
 * returns INI-style text that names files relative to the output directory.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.IO;
using System.Xml.Linq;
using System.Text;

using PowerMILLExporter;

namespace PowerMILLVERICUTInterfacePlugin
{
    class ExportData
    {
        /// <summary>
        /// Handles each setup in turn: activates its attach workplane, reads the model origin,
        /// fills the chosen template and saves it into output_dir. Exceptions from loading,
        /// exporting or XML queries are not caught here and reach the caller.
        /// </summary>
        public static bool CreateOutputFiles(ProjectData proj_data, String output_dir)
        {
            foreach(SetupInfo setup_info in proj_data.setup_infos)
            {
                //Step 1. Prepare work plane to attach for Stock,Fixture and Design models
                PowerMILLAutomation.ActivateWorkplane(setup_info.attach_workplane);
                // Read once per setup after the attach workplane is activated, this origin becomes
                // the Position and Rotation of every stock, fixture and design STL added below.
                WorkPlaneOrigin model_origin = MainModule.GetWorkplaneCoords(PowerMILLAutomation.oToken, setup_info.model_origin, true, Properties.Resources.IDS_WorkplaneFailedToGet);

                //Step 2. Load XML file
                XDocument xDoc;
                // A setup-specific template takes precedence; the project-wide template is used
                // only when the setup's template is null or empty.
                if (String.IsNullOrEmpty(setup_info.template))
                {
                    xDoc = XDocument.Load(proj_data.proj_template);
                }
                else
                {
                    xDoc = XDocument.Load(setup_info.template);
                }

                //Step 3.1 SetNCPrograms info
                SetNCPrograms(ref xDoc, setup_info);

                //Step 3.2 SetCSysInfo
                SetCSysInfo(ref xDoc, setup_info);

                //Step 4.1 Set Block or Blank XML info
                SetBlockInfo(ref xDoc, output_dir, setup_info, model_origin);

                //Step 4.2 Set Fixture XML info
                SetFixturesInfo(ref xDoc, output_dir, setup_info, model_origin);

                //Step 4.3 Set Parts XML info
                SetPartsInfo(ref xDoc, output_dir, setup_info, model_origin);

                //Step 5 Create Verification Project file
                xDoc.Save(Path.Combine(output_dir, MainModule.ProjectName + ".vcproject"));
            }
            // Reached only when every setup finished without throwing, so the result is true in
            // every case that returns normally.
            return true;
        }

        /// <summary>
        /// Exports the design models to STL and appends one STL element per file to the template
        /// Component named DESIGN (any letter case) that carries a Type attribute. The query reads
        /// the Name attribute of every Component, so each one needs a Name, and First throws if no
        /// matching Component exists.
        /// </summary>
        private static void SetPartsInfo(ref XDocument doc, String output_dir, SetupInfo setup_info, WorkPlaneOrigin model_origin)
        {
            // The stored path list is rebuilt only when there are models to export; otherwise any
            // paths already on setup_info are reused in the next step.
            if ((setup_info.part_models != null) && (setup_info.part_models.Count > 0))
            {   
                //Export part models to output directory
                setup_info.part_stl_fpaths = new List<string>();
                foreach (String model_name in setup_info.part_models)
                {
                    setup_info.part_stl_fpaths.Add(PowerMILLAutomation.ExportModel(model_name, output_dir));
                }
            }

            // With no paths, the DESIGN component is left exactly as in the template.
            if ((setup_info.part_stl_fpaths != null) && (setup_info.part_stl_fpaths.Count > 0))
            {
                //Modify design part section in project template
                XElement parts_section = doc.Descendants("Component").Where(e => (e.Attribute("Name").Value.ToUpper() == "DESIGN" && e.Attribute("Type") != null)).First();
                parts_section.Element("Attach").Value = setup_info.fixture_attach_to;
                
                foreach (String part_stl_fpath in setup_info.part_stl_fpaths)
                {
                    // An empty path from the export is skipped, so a model that failed to export
                    // adds no STL entry while the others still do.
                    if (String.IsNullOrEmpty(part_stl_fpath))
                    {
                        continue;
                    }
                    // Every part gets the same fixed unit, normal mode and colour, plus the single
                    // model origin. For example, an origin of (10, 0, 5) with no rotation places
                    // each STL at X=10, Y=0, Z=5 with I=J=K=0.
                    parts_section.Add(new XElement("STL",
                        new XAttribute("Unit", "inch"),
                        new XAttribute("Normal", "Computed"),
                        new XAttribute("Visible", "on"),
                        new XAttribute("Mirror", "off"),
                        new XAttribute("MirrorCsys", "0"),
                        new XAttribute("Hue", 1),
                        new XElement("Position", new XAttribute("X", model_origin.dX), new XAttribute("Y", model_origin.dY), new XAttribute("Z", model_origin.dZ)),
                        new XElement("Rotation", new XAttribute("I", model_origin.dXangle), new XAttribute("J", model_origin.dYangle), new XAttribute("K", model_origin.dZangle)),
                        new XElement("File", part_stl_fpath)));
                }
            }
        }

        /// <summary>
        /// Works the same way as SetPartsInfo, but for fixture models and the Component named
        /// FIXTURE. It rebuilds fixture_stl_fpaths only when fixture_models is non-empty, and it
        /// skips empty export results.
        /// </summary>
        private static void SetFixturesInfo(ref XDocument doc, String output_dir, SetupInfo setup_info, WorkPlaneOrigin model_origin)
        {
            if ((setup_info.fixture_models != null) && (setup_info.fixture_models.Count > 0))
            {
                //Export fixture models to output directory
                setup_info.fixture_stl_fpaths = new List<String>();
                foreach (String model_name in setup_info.fixture_models)
                {
                    setup_info.fixture_stl_fpaths.Add(PowerMILLAutomation.ExportModel(model_name, output_dir));
                }
            }

            // No STL is added and the Attach value is left unchanged unless at least one fixture
            // path exists.
            if ((setup_info.fixture_stl_fpaths != null) && (setup_info.fixture_stl_fpaths.Count > 0))
            {
                //Modify fixture section in project template
                XElement fixtures_section = doc.Descendants("Component").Where(e => (e.Attribute("Name").Value.ToUpper() == "FIXTURE" && e.Attribute("Type") != null)).First();
                fixtures_section.Element("Attach").Value = setup_info.fixture_attach_to;

                foreach (String fixture_stl_fpath in setup_info.fixture_stl_fpaths)
                {
                    if (String.IsNullOrEmpty(fixture_stl_fpath))
                    {
                        continue;
                    }
                    fixtures_section.Add(new XElement("STL",
                        new XAttribute("Unit", "inch"),
                        new XAttribute("Normal", "Computed"),
                        new XAttribute("Visible", "on"),
                        new XAttribute("Mirror", "off"),
                        new XAttribute("MirrorCsys", "0"),
                        new XAttribute("Hue", 1),
                        new XElement("Position", new XAttribute("X", model_origin.dX), new XAttribute("Y", model_origin.dY), new XAttribute("Z", model_origin.dZ)),
                        new XElement("Rotation", new XAttribute("I", model_origin.dXangle), new XAttribute("J", model_origin.dYangle), new XAttribute("K", model_origin.dZangle)),
                        new XElement("File", fixture_stl_fpath)));
                }
            }
        }

        /// <summary>
        /// Exports the stock from either a block toolpath or a stock model, then appends one STL
        /// element to the Component named STOCK, using block_attach_to for its Attach.
        /// </summary>
        private static void SetBlockInfo(ref XDocument doc, String output_dir, SetupInfo setup_info, WorkPlaneOrigin model_origin)
        {
            if (!String.IsNullOrEmpty(setup_info.block_toolpath))
            {
                setup_info.block_stl_fpath = PowerMILLAutomation.ExportBlock(setup_info.block_toolpath, output_dir);
            }
            // When both sources are set, both are exported, and the stock model result replaces
            // the block toolpath result in block_stl_fpath.
            if (!String.IsNullOrEmpty(setup_info.block_stockmodel))
            {
                setup_info.block_stl_fpath = PowerMILLAutomation.ExportStockModel(setup_info.block_stockmodel, output_dir);
            }

            // If neither source is set, a block_stl_fpath already on setup_info is still written
            // into the template.
            if (!String.IsNullOrEmpty(setup_info.block_stl_fpath))
            {
                //Modify stock section in project template
                XElement stock_section = doc.Descendants("Component").Where(e => (e.Attribute("Name").Value.ToUpper() == "STOCK" && e.Attribute("Type") != null)).First();
                stock_section.Element("Attach").Value = setup_info.block_attach_to;

                // Unlike the fixture and design entries, the stock STL uses "outward" for its
                // Normal attribute.
                stock_section.Add(new XElement("STL",
                    new XAttribute("Unit", "inch"),
                    new XAttribute("Normal", "outward"),
                    new XAttribute("Visible", "on"),
                    new XAttribute("Mirror", "off"),
                    new XAttribute("MirrorCsys", "0"),
                    new XAttribute("Hue", 1),
                    new XElement("Position", new XAttribute("X", model_origin.dX), new XAttribute("Y", model_origin.dY), new XAttribute("Z", model_origin.dZ)),
                    new XElement("Rotation", new XAttribute("I", model_origin.dXangle), new XAttribute("J", model_origin.dYangle), new XAttribute("K", model_origin.dZangle)),
                    new XElement("File", setup_info.block_stl_fpath)));
            }
        }

        /// <summary>
        /// Inserts a component coordinate system for the attach workplane at the zero origin,
        /// followed by one for each other workplane in workplanes_to_export, positioned by its
        /// coordinates as read from the automation session.
        /// </summary>
        public static void SetCSysInfo(ref XDocument doc, SetupInfo setup_info)
        {
            //Add workplanes
            IEnumerable<XElement> xworkplanes = doc.Descendants("CSystem");
            // The template must already contain at least one CSystem element, or Last throws. All
            // new entries are inserted relative to this element.
            XElement lastWorkplane = xworkplanes.Last();
            // The attach workplane is written with zero position and rotation.
            lastWorkplane.AddAfterSelf(new XElement("CSystem", new XAttribute("Name", setup_info.attach_workplane), new XAttribute("Type", "component"), new XAttribute("Visible", "all"),
                new XElement("Attach", "Attach"),
                new XElement("Position", new XAttribute("X", 0), new XAttribute("Y", 0), new XAttribute("Z", 0)),
                new XElement("Rotation", new XAttribute("I", 0), new XAttribute("J", 0), new XAttribute("K", 0))));

            // Re-activated before the loop so that every workplane's coordinates are read with the
            // attach workplane active, the same order CreateOutputFiles uses for the model origin.
            PowerMILLAutomation.ActivateWorkplane(setup_info.attach_workplane);
            foreach (String workplane_name in setup_info.workplanes_to_export)
            {
                // The attach workplane already has its entry, so it is skipped to avoid a
                // duplicate CSystem.
                if (workplane_name == setup_info.attach_workplane)
                {
                    continue;
                }
                WorkPlaneOrigin originc = MainModule.GetWorkplaneCoords(PowerMILLAutomation.oToken, workplane_name, true, Properties.Resources.IDS_WorkplaneFailedToGet);
                // Each insert goes directly after the original last element, so entries appear in
                // reverse order. For exports W1 then W2, the result reads W2, W1, then the attach
                // workplane.
                lastWorkplane.AddAfterSelf(new XElement("CSystem", new XAttribute("Name", workplane_name), new XAttribute("Type", "component"), new XAttribute("Visible", "all"),
                    new XElement("Attach", "Attach"),
                    new XElement("Position", new XAttribute("X", originc.dX), new XAttribute("Y", originc.dY), new XAttribute("Z", originc.dZ)),
                    new XElement("Rotation", new XAttribute("I", originc.dXangle), new XAttribute("J", originc.dYangle), new XAttribute("K", originc.dZangle))));
            }
        }

        private static bool SetNCPrograms(ref XDocument doc, SetupInfo setup_info)
        {
            return true;
        }

        /// <summary>
        /// Writes one "IPC =&gt; CNC" line per NC program into nc_programs.prc in output_dirpath
        /// and returns that file's path, or "" when the list is null. An empty list still writes an
        /// empty file and returns its path.
        /// </summary>
        public static String WritePRCFile(String output_dirpath, List<NCProgramInfo> nc_prog_info)
        {
            if (nc_prog_info == null) //should never happen, but just in case
            {
                return "";
            }

            String prc_fpath;

            StringBuilder strb = new StringBuilder();
            prc_fpath = Path.Combine(output_dirpath, "nc_programs.prc");
            EventLogger.WriteToEvengLog("Create " + prc_fpath);

            foreach(NCProgramInfo nc_prog in nc_prog_info)
            {
                String nc_fpath = nc_prog.sPath;
                // Each program path must begin with output_dirpath. For example, with "C:\out" and
                // "C:\out\p1.nc", the substring is "\p1.nc", the separator is stripped below and
                // the line becomes "IPC => CNC p1.nc".
                nc_fpath = nc_fpath.Substring(output_dirpath.Length);
                if (nc_fpath.StartsWith("" + Path.DirectorySeparatorChar))
                {
                    nc_fpath = nc_fpath.Substring(1);
                }
                // Lines end with "\n" only, whereas the .vimill text below uses "\r\n".
                strb.AppendFormat("IPC => CNC {0}\n", nc_fpath);
            }
            // WriteAllText replaces any existing file of the same name.
            File.WriteAllText(prc_fpath, strb.ToString());
            return prc_fpath;
        }

        /// <summary>
        /// Returns the .vimill content as text in four sections: [PP], [Simulation],
        /// [SimulationInitialStatus] and [Import]. Most file paths are written relative to
        /// output_dirpath, workplane offsets fill numbered origin slots 1 to 9, and slot 10 holds
        /// the machine origin. Any exception makes it return "" instead of partial text.
        /// </summary>
        public static String GenerateViMillFileContent(
            String output_dirpath, String prc_fpath, List<NCProgramInfo> nc_prog_infos,
            String angular_tol, bool check_g00, bool dynamic_stock, List<String> fixture_fpaths,
            WorkPlaneOrigin model_orig, String gouge_tol, String half_tool_dia_prec, bool is_inch,
            String ini_par_fpath, String machine_fpath, String jog_sec_dist, String lin_tol, String num_axes, List<String> stock_fpath,
            List<String> target_fpaths, String tools_fpath, String ram_table_sec_dist, String holder_sec_dist, String shank_sec_dist,
            int init_tool_num, bool roto, bool rtcp, int workplane_g, bool workplane_q,
            double machine_x, double machine_y, double machine_z, double machine_rtcp_x, double machine_rtcp_y, double machine_rtcp_z)
        {
            try
            {
                PowerMILLExporter.EventLogger.WriteToEvengLog("Generate content of the .vimill file");
                List<String> saved_work_planes = new List<string>();
                int wp_count = 1;
                // A trailing separator is added so that Substring(output_dirpath.Length) removes
                // both the directory and its separator. For example, "C:\out" becomes "C:\out\"
                // and "C:\out\stock.stl" becomes "stock.stl".
                if (!output_dirpath.EndsWith("" + Path.DirectorySeparatorChar))
                {
                    output_dirpath = output_dirpath + Path.DirectorySeparatorChar;
                }
                StringBuilder strb = new StringBuilder();
                //[PP]
                strb.AppendLine("[PP]");
                // If no PRC file is given, the first NC program is referenced directly. This needs
                // at least one entry in nc_prog_infos, or the exception is caught below and "" is
                // returned.
                if (prc_fpath != "")
                {
                    strb.AppendFormat("File=\"{0}\"\r\n", prc_fpath.Substring(output_dirpath.Length));
                }
                else
                {
                    strb.AppendFormat("File=\"{0}\"\r\n", nc_prog_infos[0].sPath.Substring(output_dirpath.Length));
                }
                //[Simulation]
                strb.AppendLine("[Simulation]");
                // The tolerance text is converted to a double and back through the
                // invariant-culture helpers before it is written.
                strb.AppendFormat("angularTolerance={0}\r\n", PowerMILLExporter.Utilities.ToInvariantCultureString(PowerMILLExporter.Utilities.ToInvariantCultureDouble(angular_tol)));
                strb.AppendFormat("checkG00={0}\r\n", check_g00 ? 1 : 0);
                strb.AppendLine("draw=1");
                strb.AppendFormat("dynamicStock={0}\r\n", dynamic_stock ? 1 : 0 );
                // fixture_fpaths must be non-null, since its Count is read here and in the loop
                // below.
                strb.AppendFormat("fixturesNumber={0}\r\n", fixture_fpaths.Count);
                strb.AppendLine("fixture_machine_sr=offlineOrigin");
                strb.AppendLine("fixture_offline_origin_sr=10");
                strb.AppendLine("fixture_origin_sr=-1");
                strb.AppendLine("fixture_xTrasl=0");
                strb.AppendLine("fixture_yTrasl=0");
                strb.AppendLine("fixture_zTrasl=0");
                strb.AppendLine("fixture_traslRtcpComp=0");
                strb.AppendLine("fixture_xRot=0");
                strb.AppendLine("fixture_yRot=0");
                strb.AppendLine("fixture_zRot=0");
                // Fixture keys are numbered from 1. For two fixtures the loop writes
                // fixture_name_1 and fixture_name_2, each with zero X, Y and Z offsets.
                for (int i = 1; i <= fixture_fpaths.Count; ++i)
                {
                    strb.AppendFormat("fixture_name_{0}=\"{1}\"\r\n", i, fixture_fpaths[i - 1].Substring(output_dirpath.Length));
                    strb.AppendFormat("fixture_xT_{0}=0.000\r\n", i);
                    strb.AppendFormat("fixture_yT_{0}=0.000\r\n", i);
                    strb.AppendFormat("fixture_zT_{0}=0.000\r\n", i);
                }
                strb.AppendFormat("gougeTolerance={0}\r\n", PowerMILLExporter.Utilities.ToInvariantCultureString(PowerMILLExporter.Utilities.ToInvariantCultureDouble(gouge_tol)));
                strb.AppendFormat("halfToolDiameterPrecisionPerc={0}\r\n", PowerMILLExporter.Utilities.ToInvariantCultureString(PowerMILLExporter.Utilities.ToInvariantCultureDouble(half_tool_dia_prec)));
                strb.AppendFormat("Inch={0}\r\n", is_inch ? 1 : 0);
                strb.AppendFormat("iniparSet=\"{0}\"\r\n", ini_par_fpath);
                strb.AppendFormat("jogSecurityDistance={0}\r\n", PowerMILLExporter.Utilities.ToInvariantCultureString(PowerMILLExporter.Utilities.ToInvariantCultureDouble(jog_sec_dist)));
                strb.AppendFormat("linearTolerance={0}\r\n", PowerMILLExporter.Utilities.ToInvariantCultureString(PowerMILLExporter.Utilities.ToInvariantCultureDouble(lin_tol)));
                strb.AppendFormat("machineFile=\"{0}\"\r\n", machine_fpath);
                strb.AppendLine("msgSkip=20");
                strb.AppendFormat("numAxes={0}\r\n", num_axes);

                //Create offset if it hasn't been done yet
                if(nc_prog_infos != null)
                {
                    if (nc_prog_infos.Count > 0)
                    {
                        foreach (NCProgramInfo nc_prog_info in nc_prog_infos)
                        {
                            // Workplane names are compared in lower case, so "WP1" and "wp1" share
                            // one origin slot and only the first program using it sets the
                            // offsets.
                            if (saved_work_planes.Contains(nc_prog_info.sNCWorkplane.ToLower()) == false)
                            {
                                saved_work_planes.Add(nc_prog_info.sNCWorkplane.ToLower());
                                // Only origin slots 1 to 9 are used for distinct workplanes.
                                if (wp_count <= 9)
                                {
                                    // Each offset is the negated sum of the machine origin, the
                                    // program's workplane origin and, with RTCP on, the RTCP
                                    // offset. For example, machine_x=100, dX=20 and
                                    // machine_rtcp_x=5 give offline_origin_x_1=-125, or -120 with
                                    // RTCP off.
                                    strb.AppendFormat("offline_origin_x_{0}={1}\r\n", wp_count,
                                        PowerMILLExporter.Utilities.ToInvariantCultureString(-(machine_x + nc_prog_info.oOXY.dX + (rtcp ? machine_rtcp_x : 0))));
                                    strb.AppendFormat("offline_origin_y_{0}={1}\r\n", wp_count,
                                        PowerMILLExporter.Utilities.ToInvariantCultureString(-(machine_y + nc_prog_info.oOXY.dY + (rtcp ? machine_rtcp_y : 0))));
                                    strb.AppendFormat("offline_origin_z_{0}={1}\r\n", wp_count,
                                        PowerMILLExporter.Utilities.ToInvariantCultureString(-(machine_z + nc_prog_info.oOXY.dZ + (rtcp ? machine_rtcp_z : 0))));
                                    ++wp_count;
                                }
                                else
                                {
                                    // A tenth distinct workplane gets no slot. The error is shown,
                                    // and generation continues with the remaining programs.
                                    Messages.ShowError(Properties.Resources.IDS_VMTooManyWorkplanes, nc_prog_info.sNCWorkplane);
                                }
                            }
                        }
                    }
                    else
                    {
                        // An empty program list writes zero offsets for all nine slots here. The
                        // padding loop below is then skipped because its Count > 0 condition
                        // fails.
                        for (int i = 1; i <= 9; ++i)
                        {
                            strb.AppendFormat("offline_origin_x_{0}=0.000\r\n", i);
                            strb.AppendFormat("offline_origin_y_{0}=0.000\r\n", i);
                            strb.AppendFormat("offline_origin_z_{0}=0.000\r\n", i);
                        }
                    }
                }
                else
                {
                    // With a null list, wp_count is still 1, so this also writes zeros for slots 1
                    // to 9.
                    for (int i = wp_count; i <= 9; ++i)
                    {
                        strb.AppendFormat("offline_origin_x_{0}=0.000\r\n", i);
                        strb.AppendFormat("offline_origin_y_{0}=0.000\r\n", i);
                        strb.AppendFormat("offline_origin_z_{0}=0.000\r\n", i);
                    }
                }

                // Pads any slots left unused after a non-empty list with zeros, so slots 1 to 9
                // are always present. For example, two distinct workplanes leave slots 3 to 9 at
                // 0.000.
                for (int i = wp_count; i <= 9 && nc_prog_infos != null && nc_prog_infos.Count > 0; ++i)
                {
                    strb.AppendFormat("offline_origin_x_{0}=0.000\r\n", i);
                    strb.AppendFormat("offline_origin_y_{0}=0.000\r\n", i);
                    strb.AppendFormat("offline_origin_z_{0}=0.000\r\n", i);
                }
                // Slot 10 always holds the negated machine origin with no RTCP term. The
                // fixture_offline_origin_sr and wp_offline_origin_sr keys refer to this slot.
                strb.AppendFormat("offline_origin_x_10={0}\r\n", PowerMILLExporter.Utilities.ToInvariantCultureString(-machine_x));
                strb.AppendFormat("offline_origin_y_10={0}\r\n", PowerMILLExporter.Utilities.ToInvariantCultureString(-machine_y));
                strb.AppendFormat("offline_origin_z_10={0}\r\n", PowerMILLExporter.Utilities.ToInvariantCultureString(-machine_z));
                strb.AppendFormat("RAM_and_TableSecurityDistance={0}\r\n", PowerMILLExporter.Utilities.ToInvariantCultureString(PowerMILLExporter.Utilities.ToInvariantCultureDouble(ram_table_sec_dist)));
                strb.AppendLine("rotoTiltingTable=0");
                strb.AppendFormat("securityDistanceForToolHolder={0}\r\n", PowerMILLExporter.Utilities.ToInvariantCultureString(PowerMILLExporter.Utilities.ToInvariantCultureDouble(holder_sec_dist)));
                strb.AppendFormat("securityDistanceForToolShank={0}\r\n", PowerMILLExporter.Utilities.ToInvariantCultureString(PowerMILLExporter.Utilities.ToInvariantCultureDouble(shank_sec_dist)));
                // A null stock list writes neither stockFilesNumber nor any stock file names.
                if (stock_fpath != null)
                {
                    strb.AppendFormat("stockFilesNumber={0}\r\n", stock_fpath.Count);
                    for (int i = 1; i <= stock_fpath.Count; ++i)
                    {
                        // The first stock file uses the unsuffixed key and later ones are numbered
                        // from 2. Three files give stockFileName, stockFileName_2 and
                        // stockFileName_3.
                        if (i == 1)
                        {
                            strb.AppendFormat("stockFileName=\"{0}\"\r\n", stock_fpath[i - 1].Substring(output_dirpath.Length));
                        }
                        else
                        {
                            strb.AppendFormat("stockFileName_{0}=\"{1}\"\r\n", i, stock_fpath[i - 1].Substring(output_dirpath.Length));
                        }
                    }
                }

                strb.AppendLine("stockType=0");
                // Only the first target file is written, even when several are given.
                if (target_fpaths != null && target_fpaths.Count > 0)
                {
                    strb.AppendFormat("targetFileName=\"{0}\"\r\n", target_fpaths[0].Substring(output_dirpath.Length));
                }
                // tools_fpath is required and must lie inside output_dirpath. A null value throws
                // and the whole result becomes "".
                strb.AppendFormat("ToolsIniFile=\"{0}\"\r\n", tools_fpath.Substring(output_dirpath.Length));
                strb.AppendLine("tp_machine_sr=offlineOrigin");
                strb.AppendLine("tp_offline_origin_sr=1");
                strb.AppendLine("tp_xTrasl=0");
                strb.AppendLine("tp_yTrasl=0");
                strb.AppendLine("tp_zTrasl=0");
                strb.AppendLine("wp_machine_sr=offlineOrigin");
                strb.AppendLine("wp_offline_origin_sr=10");
                strb.AppendLine("wp_origin_sr=-1");
                strb.AppendLine("wp_traslRtcpComp=0");
                strb.AppendLine("wp_xTrasl=0");
                strb.AppendLine("wp_yTrasl=0");
                strb.AppendLine("wp_zTrasl=0");
                strb.AppendLine("[SimulationInitialStatus]");
                strb.AppendFormat("InitialToolID={0}\r\n", init_tool_num);
                // The tool reference comes from the first NC program. This also requires a
                // non-empty list; otherwise the catch returns "".
                strb.AppendFormat("toolReference={0}\r\n", nc_prog_infos[0].sToolRef);
                // Values 0, 1 and 2 map to GWorkPlane 17, 18 and 19. Any other value writes no
                // GWorkPlane line.
                switch (workplane_g)
                {
                    case 0: //INDEX_XY
                        strb.AppendLine("GWorkPlane=17");
                        break;
                    case 1: //INDEX_XZ
                        strb.AppendLine("GWorkPlane=18");
                        break;
                    case 2: //INDEX_YZ
                        strb.AppendLine("GWorkPlane=19");
                        break;
                }
                // Only 1 or -1 can be produced from the bool.
                strb.AppendFormat("QWorkPlane={0}\r\n", workplane_q ? 1 : -1); //should never be 0
                strb.AppendFormat("Roto={0}\r\n", roto ? 1 : 0);
                strb.AppendFormat("Rtcp={0}\r\n", rtcp ? 1 : 0);
                //[Import]
                strb.AppendLine("[Import]");
                strb.AppendLine("FromVeltelio=1");
                // The model position and the nine orientation components of the origin passed in
                // are written one key each, the orientation as ix..kz.
                strb.AppendFormat("ModelsPosition_x={0}\r\n", PowerMILLExporter.Utilities.ToInvariantCultureString(model_orig.dX));
                strb.AppendFormat("ModelsPosition_y={0}\r\n", PowerMILLExporter.Utilities.ToInvariantCultureString(model_orig.dY));
                strb.AppendFormat("ModelsPosition_z={0}\r\n", PowerMILLExporter.Utilities.ToInvariantCultureString(model_orig.dZ));
                strb.AppendFormat("ModelsOrientation_ix={0}\r\n", PowerMILLExporter.Utilities.ToInvariantCultureString(model_orig.dXi));
                strb.AppendFormat("ModelsOrientation_iy={0}\r\n", PowerMILLExporter.Utilities.ToInvariantCultureString(model_orig.dYi));
                strb.AppendFormat("ModelsOrientation_iz={0}\r\n", PowerMILLExporter.Utilities.ToInvariantCultureString(model_orig.dZi));
                strb.AppendFormat("ModelsOrientation_jx={0}\r\n", PowerMILLExporter.Utilities.ToInvariantCultureString(model_orig.dXj));
                strb.AppendFormat("ModelsOrientation_jy={0}\r\n", PowerMILLExporter.Utilities.ToInvariantCultureString(model_orig.dYj));
                strb.AppendFormat("ModelsOrientation_jz={0}\r\n", PowerMILLExporter.Utilities.ToInvariantCultureString(model_orig.dZj));
                strb.AppendFormat("ModelsOrientation_kx={0}\r\n", PowerMILLExporter.Utilities.ToInvariantCultureString(model_orig.dXk));
                strb.AppendFormat("ModelsOrientation_ky={0}\r\n", PowerMILLExporter.Utilities.ToInvariantCultureString(model_orig.dYk));
                strb.AppendFormat("ModelsOrientation_kz={0}\r\n", PowerMILLExporter.Utilities.ToInvariantCultureString(model_orig.dZk));

                return strb.ToString();
            }
            catch (Exception)
            {
                // Any exception, such as a null or empty list or a path shorter than
                // output_dirpath, yields an empty string, so callers must treat "" as failure.
                return "";
            }
        }
    }
}

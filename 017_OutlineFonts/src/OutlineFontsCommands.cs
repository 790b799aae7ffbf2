/*
 * Interprets a text command for the outline fonts pane by splitting it into tokens and walking
 * them left to right. Each keyword consumes the argument tokens it needs and then sets a pane
 * property or calls a pane action. One command can therefore carry several settings followed by an
 * action, and the earlier settings are already in place when a later CREATE_PATTERN or
 * CREATE_TOOLPATH runs. Keywords not in the switch are taken and ignored, and numeric or boolean
 * arguments that yield no value leave their property unchanged.
 */
using System;
using System.Collections.Generic;
using Veltelio.Plugins.Utils;
using System.Windows.Media;

namespace OutlineFonts
{
    class OutlineFontsCommands
    {
        /// <summary>
        /// A null pane makes the whole command do nothing.
        /// </summary>
        public static void ProcessCommand(OutlineFontsInterface pane, String command)
        {
            if (pane != null)
            {
                // start processing the tokens in the command 
                List<String> tokens = CommandUtils.GetCommandTokens(command);
                // Each pass takes one keyword; for FONT "Name" FONT_HEIGHT 10 CREATE_PATTERN, the
                // passes handle FONT with its quoted name, then FONT_HEIGHT with 10, then
                // CREATE_PATTERN, which builds with the new settings.
                while (tokens.Count > 0)
                {
                    String token = CommandUtils.GetStringToken(ref tokens);
                    switch (token)
                    {
                        // Switches the pane between engraving fonts and TrueType outline fonts; no
                        // argument is read.
                        case "ENGRAVING_FONTS":
                            pane.UseEngravingFonts = true;
                            break;

                        case "TRUETYPE_FONTS":
                            pane.UseEngravingFonts = false;
                            break;

                        case "FONT":
                            {
                                // the next thing will be a string token, followed by the rest of the command
                                String font = CommandUtils.GetDoubleQuotedStringToken(ref tokens);
                                // The name is assigned even when the token reader returns null.
                                pane.FontName = font;
                                break;
                            }
                        case "FONT_HEIGHT":
                            {
                                // GetRealToken returns a nullable; when it has no value, the
                                // height stays as it was.
                                double? fh = CommandUtils.GetRealToken(ref tokens);
                                if (fh.HasValue)
                                {
                                    pane.FontHeight = fh.Value;
                                }
                                break;
                            }
                        case "BOLD":
                            {
                                // BOLD and ITALIC follow the same rule: the pane changes only when
                                // a boolean is read.
                                bool? bold = CommandUtils.GetBoolToken(ref tokens);
                                if (bold.HasValue)
                                {
                                    pane.Bold = bold.Value;
                                }
                                break;
                            }
                        case "ITALIC":
                            {
                                bool? italic = CommandUtils.GetBoolToken(ref tokens);
                                if (italic.HasValue)
                                {
                                    pane.Italic = italic.Value;
                                }
                                break;
                            }
                        case "RESET_COLOUR":
                            {
                                // Null clears any explicit colour.
                                pane.FontColour = null;
                                break;
                            }
                        case "COLOUR":
                            {
                                // Whatever GetColourTokens returns is assigned, so a null result
                                // has the same effect as RESET_COLOUR.
                                Color? col = CommandUtils.GetColourTokens(ref tokens);
                                pane.FontColour = col;
                                break;
                            }
                        case "TEXT":
                            {
                                String text = CommandUtils.GetDoubleQuotedStringToken(ref tokens);
                                if (text != null)
                                {
                                    pane.Text = text;
                                }
                                break;
                            }
                        case "VERTICAL_SPACING":
                            {
                                // The spacing factors follow the same rule as FONT_HEIGHT and are
                                // passed on without a range check.
                                double? scale = CommandUtils.GetRealToken(ref tokens);
                                if (scale.HasValue)
                                {
                                    pane.VerticalSpacingFactor = scale.Value;
                                }
                                break;
                            }
                        case "HORIZONTAL_SPACING":
                            {
                                double? scale = CommandUtils.GetRealToken(ref tokens);
                                if (scale.HasValue)
                                {
                                    pane.HorizontalSpacingFactor = scale.Value;

                                }
                                break;
                            }
                        case "CREATE_PATTERN":
                            {
                                pane.CreatePattern();
                                break;
                            }
                        case "CREATE_TOOLPATH":
                            {
                                String tool = CommandUtils.GetDoubleQuotedStringToken(ref tokens);
                                double? depth = CommandUtils.GetRealToken(ref tokens);
                                double? tolerance = CommandUtils.GetRealToken(ref tokens);
                                // Tool name, depth and tolerance are read in that order, and all
                                // three must be present or no toolpath is made.
                                if (tool != null && depth.HasValue && tolerance.HasValue)
                                {
                                    pane.CreateToolpath(tool, depth.Value, tolerance.Value);
                                }
                                break;
                            }
                        case "MIRROR":
                            {
                                // Only NONE, HORIZONTAL and VERTICAL are recognised; any other
                                // word leaves the mirror setting unchanged.
                                String mirror = CommandUtils.GetStringToken(ref tokens);
                                if (mirror != null)
                                {
                                    switch (mirror)
                                    {
                                        case "NONE":
                                            pane.Mirror = FontUtils.FontSettings.FontMirror.None;
                                            break;

                                        case "HORIZONTAL":
                                            pane.Mirror = FontUtils.FontSettings.FontMirror.Horizontal;
                                            break;

                                        case "VERTICAL":
                                            pane.Mirror = FontUtils.FontSettings.FontMirror.Vertical;
                                            break;
                                    }

                                }
                                break;
                            }
                        case "RESET":
                            {
                                pane.Reset();
                                break;
                            }
                        case "DEBUG":
                            {
                                // Stops in an attached debugger; the remaining tokens are
                                // processed once it continues.
                                System.Diagnostics.Debugger.Break();
                                break;
                            }
                    }
                }
            }
        }
    }
}

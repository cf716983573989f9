/*
 * A Windows Forms window that feeds three data series into the graph control awGraph1 and lets the
 * user page through, restyle, save and load them. Values come either from timer1, which adds one
 * random-walk point per tick, or from the Manual Input fields; both write at _entryItemIndex,
 * which marks the next free item and bounds what writeData saves. readData and writeData exchange
 * the data as XML with one "d" element per item, holding the item text, a tab, then
 * comma-separated series values. Radio button handlers turn choices into graph properties, and the
 * choices are stored through AwIni on closing and recalled on loading.
 */
using System;
using System.Drawing;
using System.IO;
using System.Text;
using System.Diagnostics;
using System.Windows.Forms;
using System.Xml;

using Telsano.Setting;
using Telsano.IO;
using Telsano.Graph;

namespace NetGraph
{
	/// <summary>
	/// Main window; all graph state lives in awGraph1, and the fields below hold only the generator
	/// state and the item cursor.
	/// </summary>
	public class FormMain : System.Windows.Forms.Form
	{
		#region || Other definition  ||

		/// <summary>
		/// Lower bound of the bounce-back jump in createAutoDataValue1; the jump is drawn from
		/// RANDOM_DEFAULT up to RANDOM_DEFAULT * 4 exclusive, so 9 to 35.
		/// </summary>
		private const int RANDOM_DEFAULT = 9;

		/// <summary>
		/// Shared by both generators; the three _currentItemValue fields carry the last value of
		/// each series from tick to tick, so each point is the previous one plus a step.
		/// </summary>
		private Random _random = new Random();
		private float  _currentItemValue1 =  50;
		private float  _currentItemValue2 =   0;
		private float  _currentItemValue3 = -50;
		/// <summary>
		/// Exclusive upper bounds of the integer step per series. With the lower bound -9, an upper
		/// bound of 11 gives -9..10 (mean +0.5), and 7 gives -9..6 (mean -1.5);
		/// createAutoDataValue1 switches between them to push a series back toward zero.
		/// </summary>
		private int    _itemPlus1         =  11;
		private int    _itemPlus2         =   9;
		private int    _itemPlus3         =   7;
		/// <summary>
		/// Lower bounds of the integer step; this code only reads them, so they stay -9.
		/// </summary>
		private int    _itemMinus1        =  -9;
		private int    _itemMinus2        =  -9;
		private int    _itemMinus3        =  -9;
		/// <summary>
		/// Index of the next item to fill, and also the count of items writeData saves; readData
		/// sets it to the number of rows loaded, and buttonReset sets it to 0.
		/// </summary>
		private int    _entryItemIndex    =   0;
		#endregion

		#region || Constructor/Destructor ||

		/// <summary>
		/// The designer builds the controls; series names, colors and saved settings are applied
		/// later in FormMain_Load.
		/// </summary>
		public FormMain()
		{
			InitializeComponent();
		}
		#endregion

		#region || Other methods ||

		/// <summary>
		/// Clears the graph, then loads items from an XML file written by writeData and returns
		/// false on a wrong AppName or DataVersion, an empty name or any exception. Items read
		/// before a failure stay in the graph, and _entryItemIndex is set to how many were read.
		/// </summary>
		private bool readData(string fileName)
		{
			bool ret = true;

			// The reset comes first, so even a failed load leaves the graph holding only what this
			// call read.
			awGraph1.Reset(true);
			int index = 0;
			// An empty name is treated as failure but still refreshes the display and sets
			// _entryItemIndex to 0.
			if (fileName != "")
			{
				FileStream fs = null;
				try
				{
					fs = new FileStream(fileName, FileMode.Open, FileAccess.Read);
					XmlTextReader textReader = new XmlTextReader(fs);
					// No resolver, so the reader does not fetch external DTDs or entities named in
					// the file.
					textReader.XmlResolver = null;

					string str;
					while (textReader.Read())
					{
						switch (textReader.Name)
						{
							case "AppName":
							{
								str = textReader.ReadString();
								// Items are stored only if the file came from this application; a
								// mismatch sets ret and the check below ends the read.
								if (str != Application.ProductName)
								{
									ret = false;
								}
								break;
							}
							case "DataVersion":
							{
								str = textReader.ReadString();
								if (str != AppValue.DataVersion)
								{
									ret = false;
								}
								break;
							}
							case "Data":
							{
								bool firstDataFlag = false;
								// This inner loop reads to the end of the document, so once "Data"
								// is reached the outer loop has nothing left and ends.
								while (textReader.Read())
								{
									if (textReader.Name == "d")
									{
										// A row is "text\tv1,v2,..."; a row without a tab makes
										// itemFields[1] throw, which the catch turns into a false
										// return.
										string[] itemFields = textReader.ReadString().Split('\t');
										string[] seriesValues = itemFields[1].Split(',');

										// Only the first row can raise SeriesCount, and it never
										// lowers it: a first row with 4 values on a 3-series graph
										// makes it 4, while later rows with more values have their
										// extra values dropped.
										if (firstDataFlag == false)
										{
											if (awGraph1.SeriesCount < seriesValues.Length)
											{
												awGraph1.SeriesCount = seriesValues.Length;
											}
											firstDataFlag = true;
										}

										for (int i = 0; i < awGraph1.SeriesCount; i++)
										{
											// Series past the end of a short row stay empty, which
											// matches writeData dropping one trailing comma.
											if (i < seriesValues.Length)
											{
												// An empty field leaves that cell without a value,
												// so gaps written by writeData survive a round trip.
												// Values use the invariant culture, as writeData
												// writes them, so a decimal comma never splits one.
												if (seriesValues[i] != "")
												{
													awGraph1.SetValue(index, i, float.Parse(seriesValues[i], System.Globalization.CultureInfo.InvariantCulture), false);
												}
											}
										}
										awGraph1.SetItemText(index, itemFields[0], false);
										index++;
									}
								}
								break;
							}
							default:
							{
								break;
							}
						}

						// Checked after every node, so a failed header check stops reading before
						// any later "Data" element is reached.
						if (ret == false)
						{
							break;
						}
					}

					textReader.Close();
					fs.Close();
				}
				catch
				{
					ret = false;
					if (fs != null) fs.Close();
				}
			}
			else
			{
				ret = false;
			}
			// Runs on every path, so the graph redraws whatever the outcome.
			awGraph1.UpdateDisplayPanel();
			_entryItemIndex = index;
			return ret;
		}
		/// <summary>
		/// Writes the first _entryItemIndex items as XML and returns false on an empty name or any
		/// exception. Example row with values 1.5, empty, -2 and text "12:00:00":
		/// "12:00:00\t1.5,,-2".
		/// </summary>
		private bool writeData(string fileName)
		{
			bool ret = true;

			if (fileName != "")
			{
				FileStream fs = null;
				XmlTextWriter textWriter = null;
				try
				{
					// Both modes open for writing; Create truncates the existing file and
					// CreateNew makes a new one.
					if (File.Exists(fileName))
					{
						fs = new FileStream(fileName, FileMode.Create, FileAccess.Write);
					}
					else
					{
						fs = new FileStream(fileName, FileMode.CreateNew, FileAccess.Write);
					}

					// Encoding.Unicode writes UTF-16 with the encoding named in the XML
					// declaration, which readData's reader honours.
					textWriter = new XmlTextWriter(fs, Encoding.Unicode);
					textWriter.Formatting = Formatting.Indented;

					textWriter.WriteStartDocument();
					textWriter.WriteStartElement("AppData");
					textWriter.WriteElementString("AppName",   Application.ProductName);
					textWriter.WriteElementString("DataVersion", AppValue.DataVersion);

					textWriter.WriteStartElement("Data");
					for (int i = 0; i < _entryItemIndex; i++)
					{
						string str = awGraph1.GetItemText(i) + "\t";

						for (int j = 0; j < awGraph1.SeriesCount; j++)
						{
							float v = awGraph1.GetValue(i, j);
							// Equals is used because float.NaN == float.NaN is false, while
							// NaN.Equals(NaN) is true; a NaN cell is written as an empty field.
							if (!v.Equals(float.NaN))
							{
								// The invariant culture keeps "." as the decimal mark so the comma
								// separator stays unambiguous.
								str += v.ToString(System.Globalization.CultureInfo.InvariantCulture) + ",";
							}
							else
							{
								str += ",";
							}
						}
						// Only one trailing comma is removed: values 1, 2, NaN give "1,2,," then
						// "1,2,". With zero series the row ends in the tab and nothing is trimmed.
						if (str.EndsWith(","))
						{
							str = str.Substring(0, str.Length-1);
						}
						textWriter.WriteElementString("d", str);
					}
					textWriter.WriteEndElement();

					textWriter.Close();
					fs.Close();
				}
				catch
				{
					ret = false;
					// Releases the file; a flush that fails again is ignored.
					try { if (fs != null) fs.Close(); } catch { }
				}
				finally
				{
					textWriter = null;
					fs = null;
				}
			}
			else
			{
				ret = false;
			}
			return ret;
		}

		/// <summary>
		/// Shows "current  /  total" pages, e.g. "2  /  5"; called after every change that can move
		/// the page or change the page count.
		/// </summary>
		private void setupPageNavigation()
		{
			labelPageCount.Text = awGraph1.CurrentPageNumber.ToString() + "  /  " + awGraph1.PageCount.ToString();
		}

		/// <summary>
		/// Random walk for the -100..100 range. Each step is an integer from Next(-9, upper) plus a
		/// fraction in (-1, 1). The result is rounded to 2 decimals, bounced back when it reaches
		/// ±70, stored at _entryItemIndex with the clock time as item text, and the cursor
		/// advances.
		/// </summary>
		private void createAutoDataValue1()
		{
			try
			{
				float v1 = (float)(_random.Next(_itemMinus1, _itemPlus1) + _random.NextDouble() - _random.NextDouble());
				float v2 = (float)(_random.Next(_itemMinus2, _itemPlus2) + _random.NextDouble() - _random.NextDouble());
				float v3 = (float)(_random.Next(_itemMinus3, _itemPlus3) + _random.NextDouble() - _random.NextDouble());

				_currentItemValue1 += v1;
				_currentItemValue2 += v2;
				_currentItemValue3 += v3;

				// Rounding after each add keeps the stored values at two decimals, so saved files
				// show short numbers.
				_currentItemValue1 = (float)Math.Round(_currentItemValue1, 2);
				_currentItemValue2 = (float)Math.Round(_currentItemValue2, 2);
				_currentItemValue3 = (float)Math.Round(_currentItemValue3, 2);

				// Example: 68.40 plus a step of 3.25 gives 71.65, which is at least 70, so 9..35
				// is subtracted (say 20, giving 51.65) and _itemPlus1 becomes 7, so later steps
				// lean downward until a value of -70 or less sets it back to 11.
				if (_currentItemValue1 <= -70)
				{
					_currentItemValue1 += _random.Next(RANDOM_DEFAULT, RANDOM_DEFAULT * 4);
					_itemPlus1 = 11;
				}
				else if (_currentItemValue1 >= 70)
				{
					_currentItemValue1 -= _random.Next(RANDOM_DEFAULT, RANDOM_DEFAULT * 4);
					_itemPlus1 = 7;
				}
				if (_currentItemValue2 <= -70)
				{
					_currentItemValue2 += _random.Next(RANDOM_DEFAULT, RANDOM_DEFAULT * 4);
					_itemPlus2 = 11;
				}
				else if (_currentItemValue2 >= 70)
				{
					_currentItemValue2 -= _random.Next(RANDOM_DEFAULT, RANDOM_DEFAULT * 4);
					_itemPlus2 = 7;
				}
				if (_currentItemValue3 <= -70)
				{
					_currentItemValue3 += _random.Next(RANDOM_DEFAULT, RANDOM_DEFAULT * 4);
					_itemPlus3 = 11;
				}
				else if (_currentItemValue3 >= 70)
				{
					_currentItemValue3 -= _random.Next(RANDOM_DEFAULT, RANDOM_DEFAULT * 4);
					_itemPlus3 = 7;
				}
				awGraph1.SetValue(_entryItemIndex, 0, _currentItemValue1, false);
				awGraph1.SetValue(_entryItemIndex, 1, _currentItemValue2, false);
				awGraph1.SetValue(_entryItemIndex, 2, _currentItemValue3, false);
				awGraph1.SetItemText(_entryItemIndex, DateTime.Now.ToString("HH:mm:ss"), false);

				// With Keep Last Page checked, the view follows the newest item; the navigation
				// buttons uncheck it.
				if (checkKeepLast.Checked == true)
				{
					awGraph1.MoveLastPage(false);
				}
				awGraph1.UpdateDisplayPanel();
				setupPageNavigation();
				// Advanced last, so an exception in the steps above leaves the same index to be
				// written again on the next tick; the empty catch swallows the error.
				_entryItemIndex++;
			}
			catch
			{
			}
		}

		/// <summary>
		/// Random walk for the -1..1 range: each step is the difference of two NextDouble values
		/// scaled by 0.1, so it lies in (-0.1, 0.1).
		/// </summary>
		private void createAutoDataValue2()
		{
			try
			{
				float v1 = (float)(_random.NextDouble() - _random.NextDouble());
				float v2 = (float)(_random.NextDouble() - _random.NextDouble());
				float v3 = (float)(_random.NextDouble() - _random.NextDouble());

				_currentItemValue1 += v1 * 0.1f;
				_currentItemValue2 += v2 * 0.1f;
				_currentItemValue3 += v3 * 0.1f;

				// A value at or past ±0.7 is placed back just inside, using the same step, e.g.
				// 0.72 with v1 = 0.3 becomes 0.7 - 0.03 = 0.67. Values left at 50 or -50 from
				// range 1 or buttonReset are pulled to about ±0.7 on the first tick.
				if (_currentItemValue1 <= -0.7f)
				{
					_currentItemValue1 = -0.7f + v1 * 0.1f;
				}
				else if (_currentItemValue1 >= 0.7f)
				{
					_currentItemValue1 = 0.7f - v1 * 0.1f;
				}
				if (_currentItemValue2 <= -0.7f)
				{
					_currentItemValue2 = -0.7f + v2 * 0.1f;
				}
				else if (_currentItemValue2 >= 0.7f)
				{
					_currentItemValue2 = 0.7f - v2 * 0.1f;
				}
				if (_currentItemValue3 <= -0.7f)
				{
					_currentItemValue3 = -0.7f + v3 * 0.1f;
				}
				else if (_currentItemValue3 >= 0.7f)
				{
					_currentItemValue3 = 0.7f - v3 * 0.1f;
				}
				// Rounded after the bounce to 4 decimals.
				_currentItemValue1 = (float)Math.Round(_currentItemValue1, 4);
				_currentItemValue2 = (float)Math.Round(_currentItemValue2, 4);
				_currentItemValue3 = (float)Math.Round(_currentItemValue3, 4);

				awGraph1.SetValue(_entryItemIndex, 0, _currentItemValue1, false);
				awGraph1.SetValue(_entryItemIndex, 1, _currentItemValue2, false);
				awGraph1.SetValue(_entryItemIndex, 2, _currentItemValue3, false);
				awGraph1.SetItemText(_entryItemIndex, DateTime.Now.ToString("HH:mm:ss"), false);

				if (checkKeepLast.Checked == true)
				{
					awGraph1.MoveLastPage(false);
				}
				awGraph1.UpdateDisplayPanel();
				setupPageNavigation();
				_entryItemIndex++;
			}
			catch
			{
			}
		}
		#endregion

		#region || -- Form Method -- ||

		/// <summary>
		/// Sets up three named, colored series, recalls the saved control states, enables file and
		/// preview features by edition, and offers to start automatic input.
		/// </summary>
		private void FormMain_Load(object sender, System.EventArgs e)
		{
			//
			// Initial setting
			//
			awGraph1.SeriesCount = 3;
			awGraph1.SeriesName[0]  = "Series 1";
			awGraph1.SeriesName[1]  = "Series 2";
			awGraph1.SeriesName[2]  = "Series 3";
			awGraph1.SeriesColor[0] = Color.Red;
			awGraph1.SeriesColor[1] = Color.Blue;
			awGraph1.SeriesColor[2] = Color.Green;

			//
			// Last state recall
			//
			AwIni iniFile = new AwIni();

			try
			{
				// Assigning Checked raises CheckedChanged only when the value changes, so the
				// handlers apply graph settings only for saved values that differ from the
				// designer defaults. The whole block shares one try, so a value that fails to
				// parse leaves it and every later line at their previous state.
				radioDataAuto.Checked               = bool.Parse(iniFile.GetValue(this.Name, "RadioDataAuto", "True"));
				radioDataManual.Checked             = bool.Parse(iniFile.GetValue(this.Name, "RadioDataManual", "False"));
				numericDataAutoInterval.Value       = int.Parse(iniFile.GetValue(this.Name, "NumericDataAutoInterval", "1000"));
				radioCrossBorderTrue.Checked        = bool.Parse(iniFile.GetValue(this.Name, "radioCrossBorderTrue", "True"));
				radioCrossBorderFalse.Checked       = bool.Parse(iniFile.GetValue(this.Name, "radioCrossBorderFalse", "False"));
				radioColor1.Checked                 = bool.Parse(iniFile.GetValue(this.Name, "radioColor1", "True"));
				radioColor2.Checked                 = bool.Parse(iniFile.GetValue(this.Name, "radioColor2", "False"));
				radioValueRange1.Checked            = bool.Parse(iniFile.GetValue(this.Name, "radioValueRange1", "True"));
				radioValueRange2.Checked            = bool.Parse(iniFile.GetValue(this.Name, "radioValueRange2", "False"));
				radioItemRange1.Checked             = bool.Parse(iniFile.GetValue(this.Name, "radioItemRange1", "True"));
				radioItemRange2.Checked             = bool.Parse(iniFile.GetValue(this.Name, "radioItemRange2", "False"));
				radioPreview1.Checked               = bool.Parse(iniFile.GetValue(this.Name, "radioPreview1", "True"));
				radioPreview2.Checked               = bool.Parse(iniFile.GetValue(this.Name, "radioPreview2", "False"));
			}
			catch
			{
			}
			// The string compare decides whether Open, Save, Preview and the Preview Style group
			// are available.
			if (AppValue.EditionName == "Professional Edition")
			{
				menuFileOpen.Enabled = true;
				menuFileSave.Enabled = true;
				buttonPreview.Enabled = true;
				group8.Enabled        = true;
			}
			else
			{
				menuFileOpen.Enabled = false;
				menuFileSave.Enabled = false;
				buttonPreview.Enabled = false;
				group8.Enabled        = false;
			}

			string message = "Do you begin automatic input?    ";
			DialogResult dr = MessageBox.Show(message, "Confirmation",
			                                   MessageBoxButtons.YesNo,
			                                   MessageBoxIcon.Asterisk);
			if (dr == DialogResult.Yes)
			{
				radioDataAuto.Checked       = true;
				// Checking Start fires radioDataAutoStart_CheckedChanged, which starts timer1 with
				// the interval recalled above.
				radioDataAutoStart.Checked  = true;
			}
		}

		/// <summary>
		/// Writes each control state as "True"/"False" or the interval number, under the form's
		/// Name as section, for FormMain_Load to read back.
		/// </summary>
		private void FormMain_FormClosing(object sender, System.Windows.Forms.FormClosingEventArgs e)
		{
			//
			// Last state save
			//
			AwIni iniFile = new AwIni();

			iniFile.WriteValue(this.Name, "radioDataAuto",             radioDataAuto.Checked.ToString());
			iniFile.WriteValue(this.Name, "radioDataManual",           radioDataManual.Checked.ToString());
			iniFile.WriteValue(this.Name, "numericDataAutoInterval",   numericDataAutoInterval.Value.ToString());
			iniFile.WriteValue(this.Name, "radioCrossBorderTrue",      radioCrossBorderTrue.Checked.ToString());
			iniFile.WriteValue(this.Name, "radioCrossBorderFalse",     radioCrossBorderFalse.Checked.ToString());
			iniFile.WriteValue(this.Name, "radioColor1",               radioColor1.Checked.ToString());
			iniFile.WriteValue(this.Name, "radioColor2",               radioColor2.Checked.ToString());
			iniFile.WriteValue(this.Name, "radioValueRange1",          radioValueRange1.Checked.ToString());
			iniFile.WriteValue(this.Name, "radioValueRange2",          radioValueRange2.Checked.ToString());
			iniFile.WriteValue(this.Name, "radioItemRange1",           radioItemRange1.Checked.ToString());
			iniFile.WriteValue(this.Name, "radioItemRange2",           radioItemRange2.Checked.ToString());
			iniFile.WriteValue(this.Name, "radioPreview1",             radioPreview1.Checked.ToString());
			iniFile.WriteValue(this.Name, "radioPreview2",             radioPreview2.Checked.ToString());
		}

		/// <summary>
		/// An empty name from the dialog skips loading; otherwise readData replaces the graph
		/// contents and the page label is refreshed whether or not the load succeeded.
		/// </summary>
		private void menuFileOpen_Click(object sender, System.EventArgs e)
		{
			string fileName = AwFileDialog.GetOpenFileName("Open",
                                                         "",
			                                             "XML files (*.xml)|*.xml|All files (*.*)|*.*");
			// Repaints the form after the dialog closes and before the load, which may take a
			// while.
			Update();
			if (fileName != "")
			{
				Cursor.Current = Cursors.WaitCursor;

				bool ret = readData(fileName);

				setupPageNavigation();

				if (ret == false)
				{
					string message = "Could not open the data.    ";
					MessageBox.Show(message, "Confirmation",
					                MessageBoxButtons.OK,
					                MessageBoxIcon.Asterisk);
				}
				Cursor.Current = Cursors.Default;
			}
		}

		/// <summary>
		/// Saves the items up to _entryItemIndex through writeData and reports a failure in a
		/// message box.
		/// </summary>
		private void menuFileSave_Click(object sender, System.EventArgs e)
		{
			string fileName = AwFileDialog.GetSaveFileName("Save",
			                                             "",
			                                             "",
			                                             "XML files (*.xml)|*.xml|All files (*.*)|*.*");
			Update();
			if (fileName != "")
			{
				Cursor.Current = Cursors.WaitCursor;

				bool ret = writeData(fileName);

				if (ret == false)
				{
					string message = "Error occurred during data saving.    ";
					MessageBox.Show(message, "Confirmation",
					                MessageBoxButtons.OK,
					                MessageBoxIcon.Asterisk);
				}
				Cursor.Current = Cursors.Default;
			}
		}

		/// <summary>
		/// Closing the form raises FormClosing, which saves the settings.
		/// </summary>
		private void menuFileExit_Click(object sender, System.EventArgs e)
		{
			this.Close();
		}

		/// <summary>
		/// Process.Start on a text file opens it with the program associated with .txt; any failure
		/// shows the not-found message.
		/// </summary>
		private void menuHelpReadme_Click(object sender, System.EventArgs e)
		{			
			try
			{
				Process.Start(Application.StartupPath + "\\Readme_En.txt");
			}
			catch
			{
				string message = "Readme file is not found.    ";
				MessageBox.Show(message, "Confirmation",
				                MessageBoxButtons.OK,
				                MessageBoxIcon.Asterisk);
			}
		}

		/// <summary>
		/// Any failure to open the browser is ignored.
		/// </summary>
		private void menuHelpWebsite_Click(object sender, System.EventArgs e)
		{			
			try
			{
				Process.Start("http://www.vendor.example/en/");
			}
			catch
			{
			}
		}

		private void menuHelpAbout_Click(object sender, System.EventArgs e)
		{
			FormDlgAbout fDlg = new FormDlgAbout();
			fDlg.ShowDialog(this);
		}

		/// <summary>
		/// Unchecking a series disables its text box, and buttonSet then clears that cell.
		/// </summary>
		private void checkSeries1_CheckedChanged(object sender, System.EventArgs e)
		{
			textSeries1.Enabled = checkSeries1.Checked;
		}

		private void checkSeries2_CheckedChanged(object sender, System.EventArgs e)
		{
			textSeries2.Enabled = checkSeries2.Checked;
		}

		private void checkSeries3_CheckedChanged(object sender, System.EventArgs e)
		{
			textSeries3.Enabled = checkSeries3.Checked;
		}

		/// <summary>
		/// Opens a non-modal preview built from awGraph1.GraphBuild in the layout chosen by the
		/// Preview Style radio buttons.
		/// </summary>
		private void buttonPreview_Click(object sender, System.EventArgs e)
		{
			if (radioPreview1.Checked)
			{
				FormPreview01 fPre = new FormPreview01(awGraph1.GraphBuild);
				fPre.Show();
			}
			else
			{
				FormPreview02 fPre = new FormPreview02(awGraph1.GraphBuild);
				fPre.Show();
			}
		}

		/// <summary>
		/// Writes the three text boxes and the item text into the item at numericSetIndex. A
		/// disabled box or text that float.Parse cannot read in the current culture clears the cell
		/// instead.
		/// </summary>
		private void buttonSet_Click(object sender, System.EventArgs e)
		{
			// A number typed over the old one counts even where Mono has not taken it into Value yet.
			decimal typed;
			if (decimal.TryParse(numericSetIndex.Text, out typed) && numericSetIndex.Minimum <= typed && typed <= numericSetIndex.Maximum) numericSetIndex.Value = typed;
			if (textSeries1.Enabled == true)
			{
				try
				{
					awGraph1.SetValue((int)numericSetIndex.Value, 0, float.Parse(textSeries1.Text), false);
				}
				catch
				{
					awGraph1.ClearValue((int)numericSetIndex.Value, 0, false);
				}
			}
			else
			{
				awGraph1.ClearValue((int)numericSetIndex.Value, 0, false);
			}
			if (textSeries2.Enabled == true)
			{
				try
				{
					awGraph1.SetValue((int)numericSetIndex.Value, 1, float.Parse(textSeries2.Text), false);
				}
				catch
				{
					awGraph1.ClearValue((int)numericSetIndex.Value, 1, false);
				}
			}
			else
			{
				awGraph1.ClearValue((int)numericSetIndex.Value, 1, false);
			}
			if (textSeries3.Enabled == true)
			{
				try
				{
					awGraph1.SetValue((int)numericSetIndex.Value, 2, float.Parse(textSeries3.Text), false);
				}
				catch
				{
					awGraph1.ClearValue((int)numericSetIndex.Value, 2, false);
				}
			}
			else
			{
				awGraph1.ClearValue((int)numericSetIndex.Value, 2, false);
			}
			// Writes to the position chosen in numericSetIndex. One at or past _entryItemIndex moves
			// it on, so saving includes the item and automatic input continues after it.
			awGraph1.SetItemText((int)numericSetIndex.Value, textItemText.Text, false);
			if (_entryItemIndex <= (int)numericSetIndex.Value) _entryItemIndex = (int)numericSetIndex.Value + 1;
			// Moves to the last page when Keep Last Page is checked, then redraws and refreshes
			// the page label, as the generators do.
			if (checkKeepLast.Checked == true)
			{
				awGraph1.MoveLastPage(false);
			}
			awGraph1.UpdateDisplayPanel();
			setupPageNavigation();
		}

		/// <summary>
		/// Clears the graph and restarts at item 0 with the starting values 50, 0 and -50; the
		/// _itemPlus step bounds keep their current values.
		/// </summary>
		private void buttonReset_Click(object sender, System.EventArgs e)
		{
			_entryItemIndex = 0;

			awGraph1.Reset(true);

			setupPageNavigation();

			_currentItemValue1 =  50;
			_currentItemValue2 =   0;
			_currentItemValue3 = -50;
		}

		private void buttonMoveFirst_Click(object sender, System.EventArgs e)
		{
			// Unchecked so the next timer tick does not jump the view back to the last page; the
			// same holds for the other page buttons.
			checkKeepLast.Checked = false;

			awGraph1.MoveFirstPage(true);

			setupPageNavigation();
		}

		private void buttonMovePrevious_Click(object sender, System.EventArgs e)
		{
			checkKeepLast.Checked = false;

			awGraph1.MovePreviousPage(true);

			setupPageNavigation();
		}

		private void buttonMoveNext_Click(object sender, System.EventArgs e)
		{
			checkKeepLast.Checked = false;

			awGraph1.MoveNextPage(true);

			setupPageNavigation();
		}

		/// <summary>
		/// Does not touch Keep Last Page, because going to the last page matches what it keeps.
		/// </summary>
		private void buttonMoveLast_Click(object sender, System.EventArgs e)
		{
			awGraph1.MoveLastPage(true);

			setupPageNavigation();
		}

		/// <summary>
		/// Only this button of the pair has a handler, so it also runs when Manual Input is chosen.
		/// Leaving automatic mode checks Stop, which unchecks Start in the same group box and stops
		/// timer1 through its handler. The Automatic and Manual group boxes are enabled in turn.
		/// </summary>
		private void radioDataAuto_CheckedChanged(object sender, System.EventArgs e)
		{
			if (radioDataAuto.Checked == false)
			{
				radioDataAutoStop.Checked = true;
			}
			group2.Enabled = radioDataAuto.Checked;
			group3.Enabled =!radioDataAuto.Checked;
		}

		/// <summary>
		/// The interval box is locked while running, because timer1.Interval is read only when
		/// Start is checked.
		/// </summary>
		private void radioDataAutoStart_CheckedChanged(object sender, System.EventArgs e)
		{
			numericDataAutoInterval.Enabled = !radioDataAutoStart.Checked;

			if (radioDataAutoStart.Checked == true)
			{
				timer1.Interval = (int)numericDataAutoInterval.Value;
				timer1.Start();
			}
			else
			{
				timer1.Stop();
			}
		}

		/// <summary>
		/// Wired only on the first button of the pair, so it fires for both; unchecking it checks
		/// the other button before the property is set.
		/// </summary>
		private void radioCrossBorderTrue_CheckedChanged(object sender, System.EventArgs e)
		{
			if (radioCrossBorderTrue.Checked == false)
			{
				radioCrossBorderFalse.Checked = true;
			}
			awGraph1.CrossBorder = radioCrossBorderTrue.Checked;
		}

		/// <summary>
		/// Applies one of two color schemes to the graph and mirrors the three series colors on the
		/// Manual Input labels.
		/// </summary>
		private void radioColor1_CheckedChanged(object sender, System.EventArgs e)
		{
			if (radioColor1.Checked == false)
			{
				radioColor2.Checked = true;
			}
			// Raised to 3 before SeriesColor[2] is assigned, since the designer starts the graph
			// with one series.
			if (awGraph1.SeriesCount < 3)
			{
				awGraph1.SeriesCount = 3;
			}
			if (radioColor1.Checked)
			{
				awGraph1.SeriesColor[0] = Color.Red;
				awGraph1.SeriesColor[1] = Color.Blue;
				awGraph1.SeriesColor[2] = Color.Green;
				awGraph1.GraphAreaBackColor     = Color.White;
				awGraph1.PlotAreaBackColor      = Color.White;
				awGraph1.ValueLabelColor        = Color.Black;
				awGraph1.ItemLabelColor         = Color.Black;
				awGraph1.PlotAreaBorderLineColor= Color.Gray;
				awGraph1.ValueBaseLineColor     = Color.Gray;
				awGraph1.ValueScaleLineColor    = Color.LightGray;
				awGraph1.ItemScaleLineColor     = Color.LightGray;
			}
			else
			{
				awGraph1.SeriesColor[0] = Color.Magenta;
				awGraph1.SeriesColor[1] = Color.Cyan;
				awGraph1.SeriesColor[2] = Color.Lime;
				awGraph1.GraphAreaBackColor     = Color.Black;
				awGraph1.PlotAreaBackColor      = Color.Blue;
				awGraph1.ValueLabelColor        = Color.White;
				awGraph1.ItemLabelColor         = Color.White;
				awGraph1.PlotAreaBorderLineColor= Color.White;
				awGraph1.ValueBaseLineColor     = Color.White;
				awGraph1.ValueScaleLineColor    = Color.Silver;
				awGraph1.ItemScaleLineColor     = Color.Silver;
			}
			labelSeries1.BackColor = awGraph1.SeriesColor[0];
			labelSeries2.BackColor = awGraph1.SeriesColor[1];
			labelSeries3.BackColor = awGraph1.SeriesColor[2];
		}

		/// <summary>
		/// Range 1 is -100..100 with labels every 20, range 2 is -1..1 every 0.2: 11 labels either
		/// way. timer1_Tick picks the matching generator from this choice.
		/// </summary>
		private void radioValueRange1_CheckedChanged(object sender, System.EventArgs e)
		{
			if (radioValueRange1.Checked == false)
			{
				radioValueRange2.Checked = true;
			}
			if (radioValueRange1.Checked)
			{
				awGraph1.MaxValue = 100;
				awGraph1.MinValue = -100;
				awGraph1.ValueLabelInterval = 20;
				awGraph1.ValueScaleLineInterval = 20;
			}
			else
			{
				awGraph1.MaxValue = 1;
				awGraph1.MinValue = -1;
				awGraph1.ValueLabelInterval = 0.2f;
				awGraph1.ValueScaleLineInterval = 0.2f;
			}
		}

		/// <summary>
		/// Sets 100 or 10 items per page, with scale lines and labels every 10 or every 1 item.
		/// </summary>
		private void radioItemRange1_CheckedChanged(object sender, System.EventArgs e)
		{
			if (radioItemRange1.Checked == false)
			{
				radioItemRange2.Checked = true;
			}
			if (radioItemRange1.Checked)
			{
				awGraph1.PageBreakInterval = 100;
				awGraph1.ItemScaleLineInterval = 10;
				awGraph1.ItemLabelInterval = 10;
			}
			else
			{
				awGraph1.PageBreakInterval = 10;
				awGraph1.ItemScaleLineInterval = 1;
				awGraph1.ItemLabelInterval = 1;
			}
			// A larger page can shrink PageCount below the current page; e.g. if the count drops
			// to 3 while page 25 is shown, the view moves to page 3.
			if (awGraph1.PageCount < awGraph1.CurrentPageNumber)
			{
				awGraph1.MovePage(awGraph1.PageCount, true);
			}
			setupPageNavigation();
		}

		/// <summary>
		/// Runs every timer1.Interval milliseconds while Start is checked, and chooses the
		/// generator that fits the value range shown.
		/// </summary>
		private void timer1_Tick(object sender, System.EventArgs e)
		{
			if (radioValueRange1.Checked)
			{
				createAutoDataValue1();
			}
			else
			{
				createAutoDataValue2();
			}
		}

		#endregion

		#region Windows Form Designer generated code
		/// <summary>
		/// Clean up any resources being used.
		/// </summary>
		protected override void Dispose( bool disposing )
		{
			// Standard pattern: managed components are disposed only when called through Dispose,
			// not from a finalizer.
			if( disposing )
			{
				if (components != null) 
				{
					components.Dispose();
				}
			}
			base.Dispose( disposing );
		}
		//////////////////////////////////////////////////////
		// Other definition
		//
		private System.ComponentModel.IContainer components;
		//
		// Definition of control
		//
		private System.Windows.Forms.MenuStrip menuStrip1;
		private System.Windows.Forms.ToolStripMenuItem menuFile;
		private System.Windows.Forms.ToolStripMenuItem menuFileOpen;
		private System.Windows.Forms.ToolStripMenuItem menuFileSave;
		private System.Windows.Forms.ToolStripSeparator menuFileLine1;
		private System.Windows.Forms.ToolStripMenuItem menuFileExit;
		private System.Windows.Forms.ToolStripMenuItem menuHelp;
		private System.Windows.Forms.ToolStripMenuItem menuHelpReadme;
		private System.Windows.Forms.ToolStripMenuItem menuHelpWebsite;
		private System.Windows.Forms.ToolStripMenuItem menuHelpAbout;
		private System.Windows.Forms.Panel panel3;
		private System.Windows.Forms.GroupBox group8;
		private System.Windows.Forms.RadioButton radioPreview2;
		private System.Windows.Forms.RadioButton radioPreview1;
		private System.Windows.Forms.GroupBox group4;
		private System.Windows.Forms.RadioButton radioCrossBorderFalse;
		private System.Windows.Forms.RadioButton radioCrossBorderTrue;
		private System.Windows.Forms.GroupBox group5;
		private System.Windows.Forms.RadioButton radioColor2;
		private System.Windows.Forms.RadioButton radioColor1;
		private System.Windows.Forms.GroupBox group7;
		private System.Windows.Forms.RadioButton radioItemRange2;
		private System.Windows.Forms.RadioButton radioItemRange1;
		private System.Windows.Forms.GroupBox group6;
		private System.Windows.Forms.RadioButton radioValueRange2;
		private System.Windows.Forms.RadioButton radioValueRange1;
		private System.Windows.Forms.Panel panel2;
		private System.Windows.Forms.GroupBox group3;
		/// <summary>
		/// The designer sets its Maximum to 99999 and leaves Minimum at 0, which bounds the item
		/// positions buttonSet can write.
		/// </summary>
		private System.Windows.Forms.NumericUpDown numericSetIndex;
		private System.Windows.Forms.Label label4;
		private System.Windows.Forms.Label label3;
		private System.Windows.Forms.TextBox textItemText;
		private System.Windows.Forms.Label labelSeries1;
		private System.Windows.Forms.TextBox textSeries3;
		private System.Windows.Forms.Label labelSeries2;
		private System.Windows.Forms.Label labelSeries3;
		private System.Windows.Forms.Button buttonSet;
		private System.Windows.Forms.TextBox textSeries2;
		private System.Windows.Forms.CheckBox checkSeries1;
		private System.Windows.Forms.TextBox textSeries1;
		private System.Windows.Forms.CheckBox checkSeries2;
		private System.Windows.Forms.CheckBox checkSeries3;
		private System.Windows.Forms.GroupBox group1;
		private System.Windows.Forms.Label label1;
		private System.Windows.Forms.RadioButton radioDataManual;
		private System.Windows.Forms.RadioButton radioDataAuto;
		private System.Windows.Forms.GroupBox group2;
		private System.Windows.Forms.RadioButton radioDataAutoStop;
		private System.Windows.Forms.RadioButton radioDataAutoStart;
		private System.Windows.Forms.NumericUpDown numericDataAutoInterval;
		private System.Windows.Forms.Label label2;
		private System.Windows.Forms.Timer timer1;
		private System.Windows.Forms.Panel panel1;
		private System.Windows.Forms.Button buttonPreview;
		private System.Windows.Forms.Panel panelNavi;
		private System.Windows.Forms.Panel panelPageNumCount;
		private System.Windows.Forms.Label labelPageCount;
		private System.Windows.Forms.Button buttonMovePrevious;
		private System.Windows.Forms.Button buttonMoveLast;
		private System.Windows.Forms.Button buttonMoveFirst;
		private System.Windows.Forms.Button buttonMoveNext;
		private System.Windows.Forms.CheckBox checkKeepLast;
		private System.Windows.Forms.Button buttonReset;
		/// <summary>
		/// The graph control that holds all series values, item texts, paging and styling for this
		/// form.
		/// </summary>
		private Telsano.Graph.AwGraph awGraph1;

		/// <summary>
		/// Builds the controls in their starting state: Automatic Input and Stop checked, the
		/// Manual Input group disabled, the interval at 1000 ms within 100..10000, and the graph
		/// with one series. Each radio pair gets a CheckedChanged handler on its first button only.
		/// </summary>
		private void InitializeComponent()
		{
            this.components = new System.ComponentModel.Container();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(FormMain));
            this.menuStrip1 = new System.Windows.Forms.MenuStrip();
            this.menuFile = new System.Windows.Forms.ToolStripMenuItem();
            this.menuFileOpen = new System.Windows.Forms.ToolStripMenuItem();
            this.menuFileSave = new System.Windows.Forms.ToolStripMenuItem();
            this.menuFileLine1 = new System.Windows.Forms.ToolStripSeparator();
            this.menuFileExit = new System.Windows.Forms.ToolStripMenuItem();
            this.menuHelp = new System.Windows.Forms.ToolStripMenuItem();
            this.menuHelpReadme = new System.Windows.Forms.ToolStripMenuItem();
            this.menuHelpWebsite = new System.Windows.Forms.ToolStripMenuItem();
            this.menuHelpAbout = new System.Windows.Forms.ToolStripMenuItem();
            this.panel3 = new System.Windows.Forms.Panel();
            this.group8 = new System.Windows.Forms.GroupBox();
            this.radioPreview2 = new System.Windows.Forms.RadioButton();
            this.radioPreview1 = new System.Windows.Forms.RadioButton();
            this.group4 = new System.Windows.Forms.GroupBox();
            this.radioCrossBorderFalse = new System.Windows.Forms.RadioButton();
            this.radioCrossBorderTrue = new System.Windows.Forms.RadioButton();
            this.group5 = new System.Windows.Forms.GroupBox();
            this.radioColor2 = new System.Windows.Forms.RadioButton();
            this.radioColor1 = new System.Windows.Forms.RadioButton();
            this.group7 = new System.Windows.Forms.GroupBox();
            this.radioItemRange2 = new System.Windows.Forms.RadioButton();
            this.radioItemRange1 = new System.Windows.Forms.RadioButton();
            this.group6 = new System.Windows.Forms.GroupBox();
            this.radioValueRange2 = new System.Windows.Forms.RadioButton();
            this.radioValueRange1 = new System.Windows.Forms.RadioButton();
            this.panel2 = new System.Windows.Forms.Panel();
            this.group3 = new System.Windows.Forms.GroupBox();
            this.numericSetIndex = new System.Windows.Forms.NumericUpDown();
            this.label4 = new System.Windows.Forms.Label();
            this.label3 = new System.Windows.Forms.Label();
            this.textItemText = new System.Windows.Forms.TextBox();
            this.labelSeries1 = new System.Windows.Forms.Label();
            this.textSeries3 = new System.Windows.Forms.TextBox();
            this.labelSeries2 = new System.Windows.Forms.Label();
            this.labelSeries3 = new System.Windows.Forms.Label();
            this.buttonSet = new System.Windows.Forms.Button();
            this.textSeries2 = new System.Windows.Forms.TextBox();
            this.checkSeries1 = new System.Windows.Forms.CheckBox();
            this.textSeries1 = new System.Windows.Forms.TextBox();
            this.checkSeries2 = new System.Windows.Forms.CheckBox();
            this.checkSeries3 = new System.Windows.Forms.CheckBox();
            this.group1 = new System.Windows.Forms.GroupBox();
            this.label1 = new System.Windows.Forms.Label();
            this.radioDataManual = new System.Windows.Forms.RadioButton();
            this.radioDataAuto = new System.Windows.Forms.RadioButton();
            this.group2 = new System.Windows.Forms.GroupBox();
            this.radioDataAutoStop = new System.Windows.Forms.RadioButton();
            this.radioDataAutoStart = new System.Windows.Forms.RadioButton();
            this.numericDataAutoInterval = new System.Windows.Forms.NumericUpDown();
            this.label2 = new System.Windows.Forms.Label();
            this.timer1 = new System.Windows.Forms.Timer(this.components);
            this.panel1 = new System.Windows.Forms.Panel();
            this.awGraph1 = new Telsano.Graph.AwGraph();
            this.buttonPreview = new System.Windows.Forms.Button();
            this.panelNavi = new System.Windows.Forms.Panel();
            this.panelPageNumCount = new System.Windows.Forms.Panel();
            this.labelPageCount = new System.Windows.Forms.Label();
            this.buttonMovePrevious = new System.Windows.Forms.Button();
            this.buttonMoveLast = new System.Windows.Forms.Button();
            this.buttonMoveFirst = new System.Windows.Forms.Button();
            this.buttonMoveNext = new System.Windows.Forms.Button();
            this.checkKeepLast = new System.Windows.Forms.CheckBox();
            this.buttonReset = new System.Windows.Forms.Button();
            this.menuStrip1.SuspendLayout();
            this.panel3.SuspendLayout();
            this.group8.SuspendLayout();
            this.group4.SuspendLayout();
            this.group5.SuspendLayout();
            this.group7.SuspendLayout();
            this.group6.SuspendLayout();
            this.panel2.SuspendLayout();
            this.group3.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.numericSetIndex)).BeginInit();
            this.group1.SuspendLayout();
            this.group2.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.numericDataAutoInterval)).BeginInit();
            this.panel1.SuspendLayout();
            this.panelNavi.SuspendLayout();
            this.panelPageNumCount.SuspendLayout();
            this.SuspendLayout();
            // 
            // menuStrip1
            // 
            this.menuStrip1.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.menuFile,
            this.menuHelp});
            this.menuStrip1.Location = new System.Drawing.Point(0, 0);
            this.menuStrip1.Name = "menuStrip1";
            this.menuStrip1.Size = new System.Drawing.Size(744, 24);
            this.menuStrip1.TabIndex = 0;
            this.menuStrip1.Text = "menuStrip1";
            // 
            // menuFile
            // 
            this.menuFile.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.menuFileOpen,
            this.menuFileSave,
            this.menuFileLine1,
            this.menuFileExit});
            this.menuFile.Name = "menuFile";
            this.menuFile.Size = new System.Drawing.Size(211, 20);
            this.menuFile.Text = "&File";
            // 
            // menuFileOpen
            // 
            this.menuFileOpen.Name = "menuFileOpen";
            this.menuFileOpen.Size = new System.Drawing.Size(260, 22);
            this.menuFileOpen.Text = "&Open";
            this.menuFileOpen.Click += new System.EventHandler(this.menuFileOpen_Click);
            // 
            // menuFileSave
            // 
            this.menuFileSave.Name = "menuFileSave";
            this.menuFileSave.Size = new System.Drawing.Size(260, 22);
            this.menuFileSave.Text = "&Save";
            this.menuFileSave.Click += new System.EventHandler(this.menuFileSave_Click);
            // 
            // menuFileLine1
            // 
            this.menuFileLine1.Name = "menuFileLine1";
            this.menuFileLine1.Size = new System.Drawing.Size(257, 6);
            // 
            // menuFileExit
            // 
            this.menuFileExit.Name = "menuFileExit";
            this.menuFileExit.Size = new System.Drawing.Size(260, 22);
            this.menuFileExit.Text = "E&xit";
            this.menuFileExit.Click += new System.EventHandler(this.menuFileExit_Click);
            // 
            // menuHelp
            // 
            this.menuHelp.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.menuHelpReadme,
            this.menuHelpWebsite,
            this.menuHelpAbout});
            this.menuHelp.Name = "menuHelp";
            this.menuHelp.Size = new System.Drawing.Size(211, 20);
            this.menuHelp.Text = "&Help";
            // 
            // menuHelpReadme
            // 
            this.menuHelpReadme.Name = "menuHelpReadme";
            this.menuHelpReadme.Size = new System.Drawing.Size(321, 22);
            this.menuHelpReadme.Text = "&Readme";
            this.menuHelpReadme.Click += new System.EventHandler(this.menuHelpReadme_Click);
            // 
            // menuHelpWebsite
            // 
            this.menuHelpWebsite.Name = "menuHelpWebsite";
            this.menuHelpWebsite.Size = new System.Drawing.Size(321, 22);
            this.menuHelpWebsite.Text = "&Website";
            this.menuHelpWebsite.Click += new System.EventHandler(this.menuHelpWebsite_Click);
            // 
            // menuHelpAbout
            // 
            this.menuHelpAbout.Name = "menuHelpAbout";
            this.menuHelpAbout.Size = new System.Drawing.Size(321, 22);
            this.menuHelpAbout.Text = "&About";
            this.menuHelpAbout.Click += new System.EventHandler(this.menuHelpAbout_Click);
            // 
            // panel3
            // 
            this.panel3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
            this.panel3.Controls.Add(this.group8);
            this.panel3.Controls.Add(this.group4);
            this.panel3.Controls.Add(this.group5);
            this.panel3.Controls.Add(this.group7);
            this.panel3.Controls.Add(this.group6);
            this.panel3.Location = new System.Drawing.Point(1, 534);
            this.panel3.Name = "panel3";
            this.panel3.Size = new System.Drawing.Size(742, 120);
            this.panel3.TabIndex = 3;
            // 
            // group8
            // 
            this.group8.Controls.Add(this.radioPreview2);
            this.group8.Controls.Add(this.radioPreview1);
            this.group8.FlatStyle = System.Windows.Forms.FlatStyle.System;
            this.group8.Location = new System.Drawing.Point(605, 15);
            this.group8.Name = "group8";
            this.group8.Size = new System.Drawing.Size(120, 85);
            this.group8.TabIndex = 4;
            this.group8.TabStop = false;
            this.group8.Text = "Preview Style";
            // 
            // radioPreview2
            // 
            this.radioPreview2.FlatStyle = System.Windows.Forms.FlatStyle.System;
            this.radioPreview2.Location = new System.Drawing.Point(20, 50);
            this.radioPreview2.Name = "radioPreview2";
            this.radioPreview2.Size = new System.Drawing.Size(90, 20);
            this.radioPreview2.TabIndex = 1;
            this.radioPreview2.Text = "e.g. 2 : 2 tiers";
            // 
            // radioPreview1
            // 
            this.radioPreview1.Checked = true;
            this.radioPreview1.FlatStyle = System.Windows.Forms.FlatStyle.System;
            this.radioPreview1.Location = new System.Drawing.Point(20, 25);
            this.radioPreview1.Name = "radioPreview1";
            this.radioPreview1.Size = new System.Drawing.Size(90, 20);
            this.radioPreview1.TabIndex = 0;
            this.radioPreview1.TabStop = true;
            this.radioPreview1.Text = "e.g. 1 : 1 tier";
            // 
            // group4
            // 
            this.group4.Controls.Add(this.radioCrossBorderFalse);
            this.group4.Controls.Add(this.radioCrossBorderTrue);
            this.group4.FlatStyle = System.Windows.Forms.FlatStyle.System;
            this.group4.Location = new System.Drawing.Point(15, 15);
            this.group4.Name = "group4";
            this.group4.Size = new System.Drawing.Size(155, 85);
            this.group4.TabIndex = 0;
            this.group4.TabStop = false;
            this.group4.Text = "Data Drawing Position";
            // 
            // radioCrossBorderFalse
            // 
            this.radioCrossBorderFalse.FlatStyle = System.Windows.Forms.FlatStyle.System;
            this.radioCrossBorderFalse.Location = new System.Drawing.Point(20, 50);
            this.radioCrossBorderFalse.Name = "radioCrossBorderFalse";
            this.radioCrossBorderFalse.Size = new System.Drawing.Size(125, 20);
            this.radioCrossBorderFalse.TabIndex = 1;
            this.radioCrossBorderFalse.Text = "Cross Not Border";
            // 
            // radioCrossBorderTrue
            // 
            this.radioCrossBorderTrue.Checked = true;
            this.radioCrossBorderTrue.FlatStyle = System.Windows.Forms.FlatStyle.System;
            this.radioCrossBorderTrue.Location = new System.Drawing.Point(20, 25);
            this.radioCrossBorderTrue.Name = "radioCrossBorderTrue";
            this.radioCrossBorderTrue.Size = new System.Drawing.Size(125, 20);
            this.radioCrossBorderTrue.TabIndex = 0;
            this.radioCrossBorderTrue.TabStop = true;
            this.radioCrossBorderTrue.Text = "Cross Border";
            this.radioCrossBorderTrue.CheckedChanged += new System.EventHandler(this.radioCrossBorderTrue_CheckedChanged);
            // 
            // group5
            // 
            this.group5.Controls.Add(this.radioColor2);
            this.group5.Controls.Add(this.radioColor1);
            this.group5.FlatStyle = System.Windows.Forms.FlatStyle.System;
            this.group5.Location = new System.Drawing.Point(185, 15);
            this.group5.Name = "group5";
            this.group5.Size = new System.Drawing.Size(85, 85);
            this.group5.TabIndex = 1;
            this.group5.TabStop = false;
            this.group5.Text = "Color";
            // 
            // radioColor2
            // 
            this.radioColor2.FlatStyle = System.Windows.Forms.FlatStyle.System;
            this.radioColor2.Location = new System.Drawing.Point(20, 50);
            this.radioColor2.Name = "radioColor2";
            this.radioColor2.Size = new System.Drawing.Size(55, 20);
            this.radioColor2.TabIndex = 1;
            this.radioColor2.Text = "e.g. 2";
            // 
            // radioColor1
            // 
            this.radioColor1.Checked = true;
            this.radioColor1.FlatStyle = System.Windows.Forms.FlatStyle.System;
            this.radioColor1.Location = new System.Drawing.Point(20, 25);
            this.radioColor1.Name = "radioColor1";
            this.radioColor1.Size = new System.Drawing.Size(55, 20);
            this.radioColor1.TabIndex = 0;
            this.radioColor1.TabStop = true;
            this.radioColor1.Text = "e.g. 1";
            this.radioColor1.CheckedChanged += new System.EventHandler(this.radioColor1_CheckedChanged);
            // 
            // group7
            // 
            this.group7.Controls.Add(this.radioItemRange2);
            this.group7.Controls.Add(this.radioItemRange1);
            this.group7.FlatStyle = System.Windows.Forms.FlatStyle.System;
            this.group7.Location = new System.Drawing.Point(450, 15);
            this.group7.Name = "group7";
            this.group7.Size = new System.Drawing.Size(140, 85);
            this.group7.TabIndex = 3;
            this.group7.TabStop = false;
            this.group7.Text = "Page Items Count";
            // 
            // radioItemRange2
            // 
            this.radioItemRange2.FlatStyle = System.Windows.Forms.FlatStyle.System;
            this.radioItemRange2.Location = new System.Drawing.Point(20, 50);
            this.radioItemRange2.Name = "radioItemRange2";
            this.radioItemRange2.Size = new System.Drawing.Size(110, 20);
            this.radioItemRange2.TabIndex = 1;
            this.radioItemRange2.Text = "e.g. 2 : 10 items";
            // 
            // radioItemRange1
            // 
            this.radioItemRange1.Checked = true;
            this.radioItemRange1.FlatStyle = System.Windows.Forms.FlatStyle.System;
            this.radioItemRange1.Location = new System.Drawing.Point(20, 24);
            this.radioItemRange1.Name = "radioItemRange1";
            this.radioItemRange1.Size = new System.Drawing.Size(110, 20);
            this.radioItemRange1.TabIndex = 0;
            this.radioItemRange1.TabStop = true;
            this.radioItemRange1.Text = "e.g. 1 : 100 items";
            this.radioItemRange1.CheckedChanged += new System.EventHandler(this.radioItemRange1_CheckedChanged);
            // 
            // group6
            // 
            this.group6.Controls.Add(this.radioValueRange2);
            this.group6.Controls.Add(this.radioValueRange1);
            this.group6.FlatStyle = System.Windows.Forms.FlatStyle.System;
            this.group6.Location = new System.Drawing.Point(285, 15);
            this.group6.Name = "group6";
            this.group6.Size = new System.Drawing.Size(150, 85);
            this.group6.TabIndex = 2;
            this.group6.TabStop = false;
            this.group6.Text = "Value Range";
            // 
            // radioValueRange2
            // 
            this.radioValueRange2.FlatStyle = System.Windows.Forms.FlatStyle.System;
            this.radioValueRange2.Location = new System.Drawing.Point(20, 50);
            this.radioValueRange2.Name = "radioValueRange2";
            this.radioValueRange2.Size = new System.Drawing.Size(125, 20);
            this.radioValueRange2.TabIndex = 1;
            this.radioValueRange2.Text = "e.g. 2 : -1 to 1";
            // 
            // radioValueRange1
            // 
            this.radioValueRange1.Checked = true;
            this.radioValueRange1.FlatStyle = System.Windows.Forms.FlatStyle.System;
            this.radioValueRange1.Location = new System.Drawing.Point(20, 25);
            this.radioValueRange1.Name = "radioValueRange1";
            this.radioValueRange1.Size = new System.Drawing.Size(125, 20);
            this.radioValueRange1.TabIndex = 0;
            this.radioValueRange1.TabStop = true;
            this.radioValueRange1.Text = "e.g. 1 : -100 to 100";
            this.radioValueRange1.CheckedChanged += new System.EventHandler(this.radioValueRange1_CheckedChanged);
            // 
            // panel2
            // 
            this.panel2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
            this.panel2.Controls.Add(this.group3);
            this.panel2.Controls.Add(this.group1);
            this.panel2.Controls.Add(this.group2);
            this.panel2.Location = new System.Drawing.Point(1, 396);
            this.panel2.Name = "panel2";
            this.panel2.Size = new System.Drawing.Size(742, 137);
            this.panel2.TabIndex = 2;
            // 
            // group3
            // 
            this.group3.Controls.Add(this.numericSetIndex);
            this.group3.Controls.Add(this.label4);
            this.group3.Controls.Add(this.label3);
            this.group3.Controls.Add(this.textItemText);
            this.group3.Controls.Add(this.labelSeries1);
            this.group3.Controls.Add(this.textSeries3);
            this.group3.Controls.Add(this.labelSeries2);
            this.group3.Controls.Add(this.labelSeries3);
            this.group3.Controls.Add(this.buttonSet);
            this.group3.Controls.Add(this.textSeries2);
            this.group3.Controls.Add(this.checkSeries1);
            this.group3.Controls.Add(this.textSeries1);
            this.group3.Controls.Add(this.checkSeries2);
            this.group3.Controls.Add(this.checkSeries3);
            this.group3.Enabled = false;
            this.group3.FlatStyle = System.Windows.Forms.FlatStyle.System;
            this.group3.Location = new System.Drawing.Point(385, 15);
            this.group3.Name = "group3";
            this.group3.Size = new System.Drawing.Size(340, 105);
            this.group3.TabIndex = 2;
            this.group3.TabStop = false;
            this.group3.Text = "Manual Input";
            // 
            // numericSetIndex
            // 
            this.numericSetIndex.Location = new System.Drawing.Point(200, 67);
            this.numericSetIndex.Maximum = new decimal(new int[] {
            99999,
            0,
            0,
            0});
            this.numericSetIndex.Name = "numericSetIndex";
            this.numericSetIndex.Size = new System.Drawing.Size(55, 19);
            this.numericSetIndex.TabIndex = 12;
            // 
            // label4
            // 
            this.label4.Location = new System.Drawing.Point(120, 67);
            this.label4.Name = "label4";
            this.label4.Size = new System.Drawing.Size(75, 19);
            this.label4.TabIndex = 11;
            this.label4.Text = "Item Position";
            this.label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            // 
            // label3
            // 
            this.label3.Location = new System.Drawing.Point(120, 32);
            this.label3.Name = "label3";
            this.label3.Size = new System.Drawing.Size(75, 19);
            this.label3.TabIndex = 9;
            this.label3.Text = "Item Value";
            this.label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            // 
            // textItemText
            // 
            this.textItemText.Location = new System.Drawing.Point(200, 32);
            this.textItemText.Name = "textItemText";
            this.textItemText.Size = new System.Drawing.Size(125, 19);
            this.textItemText.TabIndex = 10;
            this.textItemText.TextAlign = System.Windows.Forms.HorizontalAlignment.Center;
            // 
            // labelSeries1
            // 
            this.labelSeries1.BackColor = System.Drawing.Color.Red;
            this.labelSeries1.Location = new System.Drawing.Point(20, 32);
            this.labelSeries1.Name = "labelSeries1";
            this.labelSeries1.Size = new System.Drawing.Size(20, 5);
            this.labelSeries1.TabIndex = 0;
            this.labelSeries1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // textSeries3
            // 
            this.textSeries3.ImeMode = System.Windows.Forms.ImeMode.Disable;
            this.textSeries3.Location = new System.Drawing.Point(70, 75);
            this.textSeries3.Name = "textSeries3";
            this.textSeries3.Size = new System.Drawing.Size(45, 19);
            this.textSeries3.TabIndex = 8;
            this.textSeries3.Text = "-50.0";
            this.textSeries3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
            // 
            // labelSeries2
            // 
            this.labelSeries2.BackColor = System.Drawing.Color.Blue;
            this.labelSeries2.Location = new System.Drawing.Point(20, 57);
            this.labelSeries2.Name = "labelSeries2";
            this.labelSeries2.Size = new System.Drawing.Size(20, 5);
            this.labelSeries2.TabIndex = 3;
            this.labelSeries2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // labelSeries3
            // 
            this.labelSeries3.BackColor = System.Drawing.Color.Green;
            this.labelSeries3.Location = new System.Drawing.Point(20, 82);
            this.labelSeries3.Name = "labelSeries3";
            this.labelSeries3.Size = new System.Drawing.Size(20, 5);
            this.labelSeries3.TabIndex = 6;
            this.labelSeries3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // buttonSet
            // 
            this.buttonSet.FlatStyle = System.Windows.Forms.FlatStyle.System;
            this.buttonSet.Location = new System.Drawing.Point(265, 64);
            this.buttonSet.Name = "buttonSet";
            this.buttonSet.Size = new System.Drawing.Size(60, 24);
            this.buttonSet.TabIndex = 13;
            this.buttonSet.Text = "Input";
            this.buttonSet.Click += new System.EventHandler(this.buttonSet_Click);
            // 
            // textSeries2
            // 
            this.textSeries2.ImeMode = System.Windows.Forms.ImeMode.Disable;
            this.textSeries2.Location = new System.Drawing.Point(70, 50);
            this.textSeries2.Name = "textSeries2";
            this.textSeries2.Size = new System.Drawing.Size(45, 19);
            this.textSeries2.TabIndex = 5;
            this.textSeries2.Text = "0.0";
            this.textSeries2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
            // 
            // checkSeries1
            // 
            this.checkSeries1.Checked = true;
            this.checkSeries1.CheckState = System.Windows.Forms.CheckState.Checked;
            this.checkSeries1.FlatStyle = System.Windows.Forms.FlatStyle.System;
            this.checkSeries1.Location = new System.Drawing.Point(50, 26);
            this.checkSeries1.Name = "checkSeries1";
            this.checkSeries1.Size = new System.Drawing.Size(16, 16);
            this.checkSeries1.TabIndex = 1;
            this.checkSeries1.CheckedChanged += new System.EventHandler(this.checkSeries1_CheckedChanged);
            // 
            // textSeries1
            // 
            this.textSeries1.ImeMode = System.Windows.Forms.ImeMode.Disable;
            this.textSeries1.Location = new System.Drawing.Point(70, 25);
            this.textSeries1.Name = "textSeries1";
            this.textSeries1.Size = new System.Drawing.Size(45, 19);
            this.textSeries1.TabIndex = 2;
            this.textSeries1.Text = "50.0";
            this.textSeries1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
            // 
            // checkSeries2
            // 
            this.checkSeries2.Checked = true;
            this.checkSeries2.CheckState = System.Windows.Forms.CheckState.Checked;
            this.checkSeries2.FlatStyle = System.Windows.Forms.FlatStyle.System;
            this.checkSeries2.Location = new System.Drawing.Point(50, 51);
            this.checkSeries2.Name = "checkSeries2";
            this.checkSeries2.Size = new System.Drawing.Size(16, 16);
            this.checkSeries2.TabIndex = 4;
            this.checkSeries2.CheckedChanged += new System.EventHandler(this.checkSeries2_CheckedChanged);
            // 
            // checkSeries3
            // 
            this.checkSeries3.Checked = true;
            this.checkSeries3.CheckState = System.Windows.Forms.CheckState.Checked;
            this.checkSeries3.FlatStyle = System.Windows.Forms.FlatStyle.System;
            this.checkSeries3.Location = new System.Drawing.Point(50, 76);
            this.checkSeries3.Name = "checkSeries3";
            this.checkSeries3.Size = new System.Drawing.Size(16, 16);
            this.checkSeries3.TabIndex = 7;
            this.checkSeries3.CheckedChanged += new System.EventHandler(this.checkSeries3_CheckedChanged);
            // 
            // group1
            // 
            this.group1.Controls.Add(this.label1);
            this.group1.Controls.Add(this.radioDataManual);
            this.group1.Controls.Add(this.radioDataAuto);
            this.group1.FlatStyle = System.Windows.Forms.FlatStyle.System;
            this.group1.Location = new System.Drawing.Point(15, 15);
            this.group1.Name = "group1";
            this.group1.Size = new System.Drawing.Size(165, 105);
            this.group1.TabIndex = 0;
            this.group1.TabStop = false;
            this.group1.Text = "Input Type";
            // 
            // label1
            // 
            this.label1.Location = new System.Drawing.Point(26, 45);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(130, 19);
            this.label1.TabIndex = 1;
            this.label1.Text = "(Random Value)";
            this.label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // radioDataManual
            // 
            this.radioDataManual.FlatStyle = System.Windows.Forms.FlatStyle.System;
            this.radioDataManual.Location = new System.Drawing.Point(20, 70);
            this.radioDataManual.Name = "radioDataManual";
            this.radioDataManual.Size = new System.Drawing.Size(135, 20);
            this.radioDataManual.TabIndex = 2;
            this.radioDataManual.Text = "Manual Input";
            // 
            // radioDataAuto
            // 
            this.radioDataAuto.Checked = true;
            this.radioDataAuto.FlatStyle = System.Windows.Forms.FlatStyle.System;
            this.radioDataAuto.Location = new System.Drawing.Point(20, 25);
            this.radioDataAuto.Name = "radioDataAuto";
            this.radioDataAuto.Size = new System.Drawing.Size(135, 20);
            this.radioDataAuto.TabIndex = 0;
            this.radioDataAuto.TabStop = true;
            this.radioDataAuto.Text = "Automatic Input";
            this.radioDataAuto.CheckedChanged += new System.EventHandler(this.radioDataAuto_CheckedChanged);
            // 
            // group2
            // 
            this.group2.Controls.Add(this.radioDataAutoStop);
            this.group2.Controls.Add(this.radioDataAutoStart);
            this.group2.Controls.Add(this.numericDataAutoInterval);
            this.group2.Controls.Add(this.label2);
            this.group2.FlatStyle = System.Windows.Forms.FlatStyle.System;
            this.group2.Location = new System.Drawing.Point(195, 15);
            this.group2.Name = "group2";
            this.group2.Size = new System.Drawing.Size(175, 105);
            this.group2.TabIndex = 1;
            this.group2.TabStop = false;
            this.group2.Text = "Automatic Input";
            // 
            // radioDataAutoStop
            // 
            this.radioDataAutoStop.Appearance = System.Windows.Forms.Appearance.Button;
            this.radioDataAutoStop.Checked = true;
            this.radioDataAutoStop.FlatStyle = System.Windows.Forms.FlatStyle.System;
            this.radioDataAutoStop.Location = new System.Drawing.Point(93, 61);
            this.radioDataAutoStop.Name = "radioDataAutoStop";
            this.radioDataAutoStop.Size = new System.Drawing.Size(60, 24);
            this.radioDataAutoStop.TabIndex = 3;
            this.radioDataAutoStop.TabStop = true;
            this.radioDataAutoStop.Text = "Stop";
            this.radioDataAutoStop.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // radioDataAutoStart
            // 
            this.radioDataAutoStart.Appearance = System.Windows.Forms.Appearance.Button;
            this.radioDataAutoStart.FlatStyle = System.Windows.Forms.FlatStyle.System;
            this.radioDataAutoStart.Location = new System.Drawing.Point(22, 61);
            this.radioDataAutoStart.Name = "radioDataAutoStart";
            this.radioDataAutoStart.Size = new System.Drawing.Size(60, 24);
            this.radioDataAutoStart.TabIndex = 2;
            this.radioDataAutoStart.Text = "Start";
            this.radioDataAutoStart.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.radioDataAutoStart.CheckedChanged += new System.EventHandler(this.radioDataAutoStart_CheckedChanged);
            // 
            // numericDataAutoInterval
            // 
            this.numericDataAutoInterval.Location = new System.Drawing.Point(96, 27);
            this.numericDataAutoInterval.Maximum = new decimal(new int[] {
            10000,
            0,
            0,
            0});
            this.numericDataAutoInterval.Minimum = new decimal(new int[] {
            100,
            0,
            0,
            0});
            this.numericDataAutoInterval.Name = "numericDataAutoInterval";
            this.numericDataAutoInterval.Size = new System.Drawing.Size(56, 19);
            this.numericDataAutoInterval.TabIndex = 1;
            this.numericDataAutoInterval.Value = new decimal(new int[] {
            1000,
            0,
            0,
            0});
            // 
            // label2
            // 
            this.label2.Location = new System.Drawing.Point(8, 27);
            this.label2.Name = "label2";
            this.label2.Size = new System.Drawing.Size(80, 19);
            this.label2.TabIndex = 0;
            this.label2.Text = "Interval (ms)";
            this.label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            // 
            // timer1
            // 
            this.timer1.Tick += new System.EventHandler(this.timer1_Tick);
            // 
            // panel1
            // 
            this.panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
            this.panel1.Controls.Add(this.awGraph1);
            this.panel1.Controls.Add(this.buttonPreview);
            this.panel1.Controls.Add(this.panelNavi);
            this.panel1.Controls.Add(this.checkKeepLast);
            this.panel1.Controls.Add(this.buttonReset);
            this.panel1.Location = new System.Drawing.Point(1, 25);
            this.panel1.Name = "panel1";
            this.panel1.Size = new System.Drawing.Size(742, 370);
            this.panel1.TabIndex = 1;
            // 
            // awGraph1
            // 
            this.awGraph1.Location = new System.Drawing.Point(15, 15);
            this.awGraph1.Name = "awGraph1";
            this.awGraph1.SeriesCount = 1;
            this.awGraph1.Size = new System.Drawing.Size(710, 300);
            this.awGraph1.TabIndex = 0;
            // 
            // buttonPreview
            // 
            this.buttonPreview.FlatStyle = System.Windows.Forms.FlatStyle.System;
            this.buttonPreview.Location = new System.Drawing.Point(15, 330);
            this.buttonPreview.Name = "buttonPreview";
            this.buttonPreview.Size = new System.Drawing.Size(80, 24);
            this.buttonPreview.TabIndex = 1;
            this.buttonPreview.Text = "Preview";
            this.buttonPreview.Click += new System.EventHandler(this.buttonPreview_Click);
            // 
            // panelNavi
            // 
            this.panelNavi.Controls.Add(this.panelPageNumCount);
            this.panelNavi.Controls.Add(this.buttonMovePrevious);
            this.panelNavi.Controls.Add(this.buttonMoveLast);
            this.panelNavi.Controls.Add(this.buttonMoveFirst);
            this.panelNavi.Controls.Add(this.buttonMoveNext);
            this.panelNavi.Location = new System.Drawing.Point(251, 330);
            this.panelNavi.Name = "panelNavi";
            this.panelNavi.Size = new System.Drawing.Size(240, 24);
            this.panelNavi.TabIndex = 3;
            // 
            // panelPageNumCount
            // 
            this.panelPageNumCount.BackColor = System.Drawing.SystemColors.Window;
            this.panelPageNumCount.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
            this.panelPageNumCount.Controls.Add(this.labelPageCount);
            this.panelPageNumCount.Location = new System.Drawing.Point(70, 0);
            this.panelPageNumCount.Name = "panelPageNumCount";
            this.panelPageNumCount.Size = new System.Drawing.Size(100, 24);
            this.panelPageNumCount.TabIndex = 2;
            // 
            // labelPageCount
            // 
            this.labelPageCount.BackColor = System.Drawing.SystemColors.Window;
            this.labelPageCount.Location = new System.Drawing.Point(8, 5);
            this.labelPageCount.Name = "labelPageCount";
            this.labelPageCount.Size = new System.Drawing.Size(80, 12);
            this.labelPageCount.TabIndex = 0;
            this.labelPageCount.Text = "1  /  1";
            this.labelPageCount.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // buttonMovePrevious
            // 
            this.buttonMovePrevious.FlatStyle = System.Windows.Forms.FlatStyle.System;
            this.buttonMovePrevious.Location = new System.Drawing.Point(38, 0);
            this.buttonMovePrevious.Name = "buttonMovePrevious";
            this.buttonMovePrevious.Size = new System.Drawing.Size(28, 24);
            this.buttonMovePrevious.TabIndex = 1;
            this.buttonMovePrevious.Text = "<";
            this.buttonMovePrevious.Click += new System.EventHandler(this.buttonMovePrevious_Click);
            // 
            // buttonMoveLast
            // 
            this.buttonMoveLast.FlatStyle = System.Windows.Forms.FlatStyle.System;
            this.buttonMoveLast.Location = new System.Drawing.Point(203, 0);
            this.buttonMoveLast.Name = "buttonMoveLast";
            this.buttonMoveLast.Size = new System.Drawing.Size(28, 24);
            this.buttonMoveLast.TabIndex = 4;
            this.buttonMoveLast.Text = ">>";
            this.buttonMoveLast.Click += new System.EventHandler(this.buttonMoveLast_Click);
            // 
            // buttonMoveFirst
            // 
            this.buttonMoveFirst.FlatStyle = System.Windows.Forms.FlatStyle.System;
            this.buttonMoveFirst.Location = new System.Drawing.Point(10, 0);
            this.buttonMoveFirst.Name = "buttonMoveFirst";
            this.buttonMoveFirst.Size = new System.Drawing.Size(28, 24);
            this.buttonMoveFirst.TabIndex = 0;
            this.buttonMoveFirst.Text = "<<";
            this.buttonMoveFirst.Click += new System.EventHandler(this.buttonMoveFirst_Click);
            // 
            // buttonMoveNext
            // 
            this.buttonMoveNext.FlatStyle = System.Windows.Forms.FlatStyle.System;
            this.buttonMoveNext.Location = new System.Drawing.Point(175, 0);
            this.buttonMoveNext.Name = "buttonMoveNext";
            this.buttonMoveNext.Size = new System.Drawing.Size(28, 24);
            this.buttonMoveNext.TabIndex = 3;
            this.buttonMoveNext.Text = ">";
            this.buttonMoveNext.Click += new System.EventHandler(this.buttonMoveNext_Click);
            // 
            // checkKeepLast
            // 
            this.checkKeepLast.Checked = true;
            this.checkKeepLast.CheckState = System.Windows.Forms.CheckState.Checked;
            this.checkKeepLast.FlatStyle = System.Windows.Forms.FlatStyle.System;
            this.checkKeepLast.Location = new System.Drawing.Point(510, 334);
            this.checkKeepLast.Name = "checkKeepLast";
            this.checkKeepLast.Size = new System.Drawing.Size(225, 16);
            this.checkKeepLast.TabIndex = 4;
            this.checkKeepLast.Text = "Keep Last Page";
            // 
            // buttonReset
            // 
            this.buttonReset.FlatStyle = System.Windows.Forms.FlatStyle.System;
            this.buttonReset.Location = new System.Drawing.Point(105, 330);
            this.buttonReset.Name = "buttonReset";
            this.buttonReset.Size = new System.Drawing.Size(80, 24);
            this.buttonReset.TabIndex = 2;
            this.buttonReset.Text = "Reset";
            this.buttonReset.Click += new System.EventHandler(this.buttonReset_Click);
            // 
            // FormMain
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.ClientSize = new System.Drawing.Size(744, 655);
            this.Controls.Add(this.panel3);
            this.Controls.Add(this.panel2);
            this.Controls.Add(this.panel1);
            this.Controls.Add(this.menuStrip1);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle;
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.MaximizeBox = false;
            this.Name = "FormMain";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
            this.Text = ".NET Graph Control";
            this.Load += new System.EventHandler(this.FormMain_Load);
            this.FormClosing += new System.Windows.Forms.FormClosingEventHandler(this.FormMain_FormClosing);
            this.menuStrip1.ResumeLayout(false);
            this.menuStrip1.PerformLayout();
            this.panel3.ResumeLayout(false);
            this.group8.ResumeLayout(false);
            this.group4.ResumeLayout(false);
            this.group5.ResumeLayout(false);
            this.group7.ResumeLayout(false);
            this.group6.ResumeLayout(false);
            this.panel2.ResumeLayout(false);
            this.group3.ResumeLayout(false);
            this.group3.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.numericSetIndex)).EndInit();
            this.group1.ResumeLayout(false);
            this.group2.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.numericDataAutoInterval)).EndInit();
            this.panel1.ResumeLayout(false);
            this.panelNavi.ResumeLayout(false);
            this.panelPageNumCount.ResumeLayout(false);
            this.ResumeLayout(false);
            this.PerformLayout();

		}
		#endregion
	}
}

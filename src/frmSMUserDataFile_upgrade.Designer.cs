using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using System;
using System.ComponentModel;
using System.Drawing;
using System.Runtime.CompilerServices;
using System.Windows.Forms;

namespace EasyWareHouseManagement
{
	public partial class frmSMUserDataFile_upgrade : Form
	{
		private void btnExit_Click(object sender, EventArgs e)
		{
			Close();
		}

		private void frmSMUserDataFile_upgrade_Load(object sender, EventArgs e)
		{
			try
			{
				btnOK.Image = Image.FromFile(Application.StartupPath + "\\Images\\Check_25px.png");
				btnExit.Image = Image.FromFile(Application.StartupPath + "\\Images\\Close_Window_25px.png");
				btnSelectOldFile.Image = Image.FromFile(Application.StartupPath + "\\Images\\folder_24.png");
				btnSelectNewFile.Image = Image.FromFile(Application.StartupPath + "\\Images\\folder_24.png");
			}
			catch (Exception ex)
			{
				ProjectData.SetProjectError(ex);
				ProjectData.ClearProjectError();
			}
			UiHelper.SetControlStyle(new Control[]
			{
			    btnOK, btnExit
			});
			UiHelper.SetControlStyle(new Control[]
			{
			    this.labelOK, this.labelExit
			});
		}

		private void btnSelectOldFile_Click(object sender, EventArgs e)
		{
			OpenFileDialog openFileDialog = new OpenFileDialog();
			try
			{
				openFileDialog.InitialDirectory = DirectoryHelper.GetDataDirectory(false);
				openFileDialog.Filter = "WareHouseDataFile(*.ESTDF) |*.ESTDF";
				if (openFileDialog.ShowDialog(this) == DialogResult.OK)
				{
					string fileName = openFileDialog.FileName;
					txtOldDataFile.Text = fileName;
				}
			}
			catch (Exception ex)
			{
				ProjectData.SetProjectError(ex);
				ProjectData.ClearProjectError();
			}
		}

		private void btnSelectNewFile_Click(object sender, EventArgs e)
		{
			SaveFileDialog saveFileDialog = new SaveFileDialog();
			try
			{
				saveFileDialog.InitialDirectory = DirectoryHelper.GetDataDirectory(true);
				saveFileDialog.Filter = "WareHouseDataFile(*.ESTDF) |*.ESTDF";
				saveFileDialog.OverwritePrompt = false;
				saveFileDialog.Title = "Save New Data file..";
				saveFileDialog.FileName = "NewDataFile";
				if (saveFileDialog.ShowDialog(this) == DialogResult.OK)
				{
					string fileName = saveFileDialog.FileName;
					if ((StringHelper.Right(fileName, 6) == ".ESTDF"))
					{
						txtNewDataFile.Text = fileName;
					}
					else
					{
						txtNewDataFile.Text = fileName + ".ESTDF";
					}
				}
			}
			catch (Exception ex)
			{
				ProjectData.SetProjectError(ex);
				ProjectData.ClearProjectError();
			}
		}

		private void btnOK_Click(object sender, EventArgs e)
		{
			if (!this.ValidateData())
			{
				return;
			}
			if (Interaction.MsgBox("Do you want to upgrade data file ?", (MsgBoxStyle.YesNo | MsgBoxStyle.Question), AppGlobals.AppTitle) == MsgBoxResult.No)
			{
				return;
			}
			UiHelper.ShowWaitForm("Please wait...");
			string text = "";
			string text2 = "";
			double num = System.Math.Round(Conversions.ToDouble(AppGlobals.GetDataFileType(txtOldDataFile.Text)), 2);
			bool upgraded = false;
			if (num == 1)
			{
				text = txtOldDataFile.Text;
				text2 = Application.StartupPath + "\\TempDir\\TempDb1Data_" + DateAndTime.Now.Hour.ToString() + DateAndTime.Now.Minute.ToString() + DateAndTime.Now.Second.ToString() + DateAndTime.Now.Millisecond.ToString() + ".ESTDF";
				if (this.UpgradeFromVersion1(text, text2))
				{
					text = text2;
					text2 = Application.StartupPath + "\\TempDir\\TempDbData_" + DateAndTime.Now.Hour.ToString() + DateAndTime.Now.Minute.ToString() + DateAndTime.Now.Second.ToString() + DateAndTime.Now.Millisecond.ToString() + ".ESTDF";
					upgraded = this.UpgradeFromVersion2(text, text2);
				}
			}
			else if (num == 2)
			{
				text = txtOldDataFile.Text;
				text2 = Application.StartupPath + "\\TempDir\\TempDb2Data_" + DateAndTime.Now.Hour.ToString() + DateAndTime.Now.Minute.ToString() + DateAndTime.Now.Second.ToString() + DateAndTime.Now.Millisecond.ToString() + ".ESTDF";
				upgraded = this.UpgradeFromVersion2(text, text2);
			}
			else
			{
				UiHelper.CloseWaitForm();
				MessageBox.Show("Selected Data file not upgradable.", AppGlobals.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation);
				return;
			}
			UiHelper.CloseWaitForm();
			if (!upgraded)
			{
				Interaction.MsgBox("Invalid Data File.", MsgBoxStyle.Information, AppGlobals.AppTitle);
				return;
			}
			FileSystem.FileCopy(text2, this.txtNewDataFile.Text);
			Interaction.MsgBox("Data file successfully upgrade to new data file.", MsgBoxStyle.Information, AppGlobals.AppTitle);
			this.txtNewDataFile.Text = "";
			this.txtOldDataFile.Text = "";
		}

		private bool ValidateData()
		{
			bool result;
			string fileType = "";
			try
			{
				if (this.txtOldDataFile.TextLength == 0 || !FileHelper.FileExists(this.txtOldDataFile.Text))
				{
					Interaction.MsgBox("Please select old data file first.", MsgBoxStyle.Exclamation, AppGlobals.AppTitle);
					this.btnSelectOldFile.Focus();
					result = false;
				}
				else
				{
					fileType = AppGlobals.GetDataFileType(this.txtOldDataFile.Text);
					if ((fileType == ""))
					{
						Interaction.MsgBox("File extension not found for upgradable..", MsgBoxStyle.Information, AppGlobals.AppTitle);
						result = false;
					}
					else if (((fileType != ".ESTDF") && (fileType != ".PMDF")))
					{
						Interaction.MsgBox("Selected data file extension not found for upgradable.", MsgBoxStyle.Information, AppGlobals.AppTitle);
						this.btnSelectOldFile.Focus();
						result = false;
					}
					else if (this.txtNewDataFile.TextLength == 0)
					{
						Interaction.MsgBox("Please select new data file path & name.", MsgBoxStyle.Information, AppGlobals.AppTitle);
						this.btnSelectNewFile.Focus();
						result = false;
					}
					else
					{
						if (!FileHelper.FileExists(this.txtNewDataFile.Text))
						{
							result = true;
							return result;
						}
						Interaction.MsgBox("New data file already exits... Please select another new data file path & name", MsgBoxStyle.Exclamation, AppGlobals.AppTitle);
						this.btnSelectNewFile.Focus();
						result = false;
					}
				}
			}
			catch (Exception ex)
			{
				ProjectData.SetProjectError(ex);
				ErrorHandler.ShowError(Information.Err().Number, Information.Err().Description, this.Name + "/f_validate_data", MessageBoxIcon.Exclamation, false);
				result = false;
				ProjectData.ClearProjectError();
			}
			return result;
		}

		private void txt_KeyPress(object sender, KeyPressEventArgs e)
		{
			UiHelper.HandleKeyPress(e);
		}

		private void txt_Enter(object sender, EventArgs e)
		{
			UiHelper.SetControlStyle(new Control[]
			{
			    btnOK, btnExit
			});
		}
	}
}

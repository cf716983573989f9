/*
 * Wraps the Windows Forms open and save file dialogs in static helpers. Each helper builds a
 * dialog, applies the title, folder, filter and default name only when they are non-empty, shows
 * it modally, owned by a window when one is given, and returns the chosen path. The single-file
 * methods return an empty string when the user does not confirm with OK. The multi-select method
 * returns null instead and shows any exception message in a message box. Each overload without an
 * owner passes null to the overload that takes one.
 */
using System;
using System.Windows.Forms;

namespace Telsano.IO	{
	/// <summary>
	/// ファイル選択ダイアログを使用した操作を集約
	/// </summary>
	public class AwFileDialog	{
		/// <summary> privateコンストラクタ </summary>
		private AwFileDialog()	{
		}

		/// <summary>
		/// ファイル選択ダイアログ処理
		/// </summary>
		/// <param name="title">ダイアログのタイトル</param>
		/// <param name="initialDirectory">ダイアログの表示フォルダ</param>
		/// <param name="filter">ダイアログのフィルタ</param>
		/// <returns>選択したファイルの絶対パスを返す</returns>
		public static string GetOpenFileName(string title, string initialDirectory, string filter)	{
			return GetOpenFileName(null, title, initialDirectory, filter);
		}

		/// <summary>
		/// ファイル選択ダイアログ処理
		/// </summary>
		/// <param name="owner">このダイアログを所有するコントロール</param>
		/// <param name="title">ダイアログのタイトル</param>
		/// <param name="initialDirectory">ダイアログの表示フォルダ</param>
		/// <param name="filter">ダイアログのフィルタ</param>
		/// <returns>選択したファイルの絶対パスを返す（取得できない場合は空文字を返す）</returns>
		public static string GetOpenFileName(IWin32Window owner, string title, string initialDirectory, string filter)	{
			// Stays empty unless the dialog ends with OK, so callers test for an empty string
			// rather than null.
			string file = "";

			OpenFileDialog dlg = new OpenFileDialog();
			// An empty argument leaves the dialog's own setting. The filter is the exception: an
			// empty filter is replaced by a catch-all pattern.
			if(title != "")	{
				dlg.Title = title;
			}
			if(initialDirectory != "")	{
				dlg.InitialDirectory = initialDirectory;
			}
			if(filter != "")	{
				dlg.Filter = filter;
			}
			else	{
				// Used whenever filter is empty, so that case lists every file.
				dlg.Filter = "All files (*.*)|*.*";
			}

			DialogResult dlgResult;
			// With an owner, the dialog is modal to that window; without one, the parameterless
			// ShowDialog is used.
			if(owner != null)	{
				dlgResult = dlg.ShowDialog(owner);
			}
			else	{
				dlgResult = dlg.ShowDialog();
			}

			// Any other result, such as Cancel, leaves file empty.
			if(dlgResult == DialogResult.OK)	{
				file = dlg.FileName;
			}
			return file;
		}

		/// <summary>
		/// ファイル選択ダイアログ処理
		/// </summary>
		/// <param name="title">ダイアログのタイトル</param>
		/// <param name="initialDirectory">ダイアログの表示フォルダ</param>
		/// <param name="filter">ダイアログのフィルタ</param>
		/// <returns>選択したファイルの絶対パスを返す</returns>
		public static string[] GetOpenFileNames(string title, string initialDirectory, string filter)	{
			return GetOpenFileNames(null, title, initialDirectory, filter);
		}

		/// <summary>
		/// ファイル選択ダイアログ処理
		/// </summary>
		/// <param name="owner">このダイアログを所有するコントロール</param>
		/// <param name="initialDirectory">ダイアログの表示フォルダ</param>
		/// <param name="title">ダイアログのタイトル</param>
		/// <param name="filter">ダイアログのフィルタ</param>
		/// <returns>選択したファイルの絶対パスを返す（取得できない場合はnullを返す）</returns>
		public static string[] GetOpenFileNames(IWin32Window owner, string title, string initialDirectory, string filter)	{
			// Here null, not an empty array, signals cancel or failure, unlike the empty string of
			// the single-file methods.
			string[] files = null;

			OpenFileDialog dlg = new OpenFileDialog();	// 取得用のオブジェクト
			if(title != "")	{
				dlg.Title = title;
			}
			if(initialDirectory != "")	{
				dlg.InitialDirectory = initialDirectory;
			}
			if(filter != "")	{
				dlg.Filter = filter;
			}
			else	{
				dlg.Filter = "All files (*.*)|*.*";
			}
			// Lets FileNames return every selected path; if the user picks one file, the array has
			// one element.
			dlg.Multiselect = true;		// 複数ファイル

			try	{
				DialogResult dlgResult;
				if(owner != null)	{
					dlgResult = dlg.ShowDialog(owner);
				}
				else	{
					dlgResult = dlg.ShowDialog();
				}

				if(dlgResult == DialogResult.OK)	{
					files = dlg.FileNames;
				}
			}
			catch(Exception e)	{
				// Errors from showing the dialog are reported in a message box and not rethrown,
				// so the caller only sees that files is still null.
				string uMsg = e.Message
					+ "    ";
				MessageBox.Show(uMsg, "Confirmation", MessageBoxButtons.OK, MessageBoxIcon.Asterisk);

			}
			return files;
		}

		/// <summary>
		/// ファイル保存ダイアログ処理
		/// </summary>
		/// <param name="title">ダイアログのタイトル</param>
		/// <param name="initialDirectory">ダイアログの表示フォルダ</param>
		/// <param name="fileName">ダイアログのデフォルトファイル名</param>
		/// <param name="filter">ダイアログのフィルタ</param>
		/// <returns>保存したファイルの絶対パスを返す（取得できない場合は空文字を返す）</returns>
		public static string GetSaveFileName(string title, string initialDirectory, string fileName, string filter)	{
			return GetSaveFileName(null, title, initialDirectory, fileName, filter);
		}

		/// <summary>
		/// ファイル保存ダイアログ処理
		/// </summary>
		/// <param name="owner">このダイアログを所有するコントロール</param>
		/// <param name="title">ダイアログのタイトル</param>
		/// <param name="initialDirectory">ダイアログの表示フォルダ</param>
		/// <param name="fileName">ダイアログのデフォルトファイル名</param>
		/// <param name="filter">ダイアログのフィルタ</param>
		/// <returns>保存したファイルの絶対パスを返す（取得できない場合は空文字を返す）</returns>
		public static string GetSaveFileName(IWin32Window owner, string title, string initialDirectory, string fileName, string filter)	{
			string file = "";

			SaveFileDialog dlg = new SaveFileDialog();
			if(title != "")	{
				dlg.Title = title;
			}
			if(initialDirectory != "")	{
				dlg.InitialDirectory = initialDirectory;
			}
			// Applied only when non-empty, so an empty argument keeps the dialog's own default
			// name.
			if(fileName != "")	{
				dlg.FileName = fileName;
			}
			if(filter != "")	{
				dlg.Filter = filter;
			}
			else	{
				dlg.Filter = "All files (*.*)|*.*";
			}

			DialogResult dlgResult;
			if(owner != null)	{
				dlgResult = dlg.ShowDialog(owner);
			}
			else	{
				dlgResult = dlg.ShowDialog();
			}

			// Cancelling or closing the dialog returns the empty string set above, never a partial
			// path.
			if(dlgResult == DialogResult.OK)	{
				file = dlg.FileName;
			}
			return file;
		}
	}
}

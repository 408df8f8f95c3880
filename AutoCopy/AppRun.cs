/*
 * Copies everything under the Files folder beside the executable into a QBid folder one level
 * above it, recreating each subfolder before recursing into it and then copying that level's
 * files.
 */
using System;
using System.Windows.Forms;


namespace AutoCopy
{

	public class CopyFile
	{
		public CopyFile()
		{
			
		}
		
		public void copyDirAndFile(string source,string target)
		{
			string path;
			string fileName;
			string tempPath;
			
			foreach(string d in System.IO.Directory.GetDirectories(source))
			{
				path=d;
				// Keeps the leading separator, so "...\Files\sub" yields "\sub" and appending it
				// to either root needs no added separator.
				tempPath=path.Substring(path.LastIndexOfAny(@"\/".ToCharArray()));
				System.IO.Directory.CreateDirectory(target+tempPath);
				copyDirAndFile(source+tempPath,target+tempPath);
			}
			foreach (string f in System.IO.Directory.GetFiles(source))
			{
				fileName=f;
				tempPath=fileName.Substring(fileName.LastIndexOfAny(@"\/".ToCharArray()));
				// Passing true replaces files that already exist in the target.
				System.IO.File.Copy(fileName,target+tempPath,true);
			}
		}
		
	}
	
	public class AppRun
	{
		[STAThread]
		public static void Main()
		{
			string sourcePath; 
			string targetPath;
			CopyFile copyfile;
			
			sourcePath=Application.StartupPath+@"\Files\";
			targetPath=Application.StartupPath+@"\..\QBid\";
			
			copyfile = new CopyFile();
			copyfile.copyDirAndFile(sourcePath,targetPath);
		}
	}
}

/*
 * Keeps a copy of a permissions table and answers lookups by column name from its first row; until
 * LoadPermissions runs, every lookup returns false.
 */
using System;
using System.Data;
using System.Runtime.CompilerServices;
using Microsoft.VisualBasic.CompilerServices;

namespace EasyWareHouseManagement
{
	[StandardModule]
	internal sealed class UserPermissions
	{
		public static string CurrentValue;

		private static DataTable permissionTable;

		static UserPermissions()
		{
			CurrentValue = "";
		}

		public static bool LoadPermissions(DataTable table)
		{
			permissionTable = new DataTable();
			permissionTable = table.Copy();
			return false;
		}

		public static bool HasPermission(string columnName)
		{
			bool result;
			try
			{
				// A missing column, an empty table or an unconvertible value throws, and the catch
				// turns that into false.
				result = Conversions.ToBoolean(permissionTable.Rows[0][columnName]);
			}
			catch (Exception ex)
			{
				ProjectData.SetProjectError(ex);
				result = false;
				ProjectData.ClearProjectError();
			}
			return result;
		}
	}
}

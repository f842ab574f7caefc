/*
 * Defines duplicate-handling choices and a sort comparison callback that receives the list and two
 * indexes.
 */
namespace yahoo {
	public enum TDuplicates {
		Ignore,
		Accept,
		Error
	}
	public delegate int TStringListSortCompare(TStringList AList, int AIndex1, int AIndex2);
}

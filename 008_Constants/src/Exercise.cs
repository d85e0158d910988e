namespace Constants
{
    /// <summary>
    /// Exercise request names and the key of an exercise; ExerciseBean holds its columns.
    /// </summary>
    public class Exercise
    {
        public static string EX_ID = "EXID";
        public static string SERVLET_NAME_PRE_EDIT_EXERCISE = "PreEditExercise";
        public static string SERVLET_NAME_DELETE_EXERCISE = "DeleteExercise";
    }
}

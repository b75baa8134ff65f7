namespace TallaNex
{
    //Abstract base class to be specialized to create new tasks
    public abstract class PostIndexingTask
    {
        public PostIndexingTask(string name) => Name = name;
        public string Name { get; }
        /// <summary>
        /// The task appears by its name wherever it is turned into text.
        /// </summary>
        public override string ToString() => Name;
        public abstract void Run(long modelId);
    }
}

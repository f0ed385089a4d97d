using System;
using System.Linq;

namespace Renlarex.Core.Tools
{
    /// <summary>
    /// Base class for objects on which annotations can be set.
    /// </summary>
    public abstract class AnnotatableObject
    {
        /// <summary>
        /// Holds null for no annotations, the single annotation object itself for one, or an
        /// object[] whose used slots come first and whose trailing slots are null.
        /// </summary>
        object _annotations;

        #region Annotations
        /// <summary>
        /// Gets an annotation of the specified type.
        /// </summary>
        /// <typeparam name="T">Type of the annotation.</typeparam>
        /// <returns>
        /// An object with the specified type if an object with the same type has been added as an annotation; otherwise null.
        /// </returns>
        public T GetAnnotation<T>() where T : class
        {
            if (_annotations == null) {
                return null;
            }

            var annotationList = _annotations as object[];
            if (annotationList == null) {
                return _annotations as T;
            }

            // Stops at the first null slot, since everything after it is unused capacity.
            return annotationList.TakeWhile(current => current != null).OfType<T>().FirstOrDefault();
        }

        /// <summary>
        /// Gets or creates an annotation of type T.
        /// </summary>
        /// <typeparam name="T">Type of the annotation.</typeparam>
        /// <returns>
        /// An object with the specified type if an object with the same type has been added as an annotation; otherwise a new instance of the specified type.
        /// </returns>
        public T GetOrAddAnnotation<T>() where T : class, new()
        {
            var annotation = GetAnnotation<T>();
            if (annotation != null) {
                return annotation;
            }

            annotation = new T();
            SetAnnotation(annotation);
            return annotation;
        }

        /// <summary>
        /// Sets the specified annotation.
        /// If an instance with the same type is already present, it is overridden.
        /// Otherwise, the annotation is added.
        /// If <paramref name="annotation"/> is null, an annotation of the same type is removed.
        /// </summary>
        /// <typeparam name="T">Type of the annotation.</typeparam>
        /// <param name="annotation">The annotation.</param>
        public void SetAnnotation<T>(T annotation) where T : class
        {
            if (annotation == null) {
                RemoveAnnotation<T>();
            } else {
                AddOrReplaceAnnotation(annotation);
            }
        }

        void AddOrReplaceAnnotation<T>(T annotation) where T : class
        {
            if (_annotations == null) {
                _annotations = annotation;
                return;
            }

            var annotationList = _annotations as object[];
            if (annotationList == null) {
                // Matching is by exact runtime type, so a subclass instance is stored beside a
                // base-class annotation rather than replacing it.
                if (IsOfType(_annotations, typeof(T))) {
                    _annotations = annotation;
                } else {
                    // Turns the single stored object into a two-slot array on the second distinct
                    // type.
                    _annotations = new object[] { _annotations, annotation };
                }
                return;
            }

            int i = 0;
            for (; i < annotationList.Length; i++) {
                var item = annotationList[i];
                // A null slot marks the end of the used part, so the first free slot is reused
                // before the array grows.
                if (item == null || IsOfType(item, typeof(T))) {
                    annotationList[i] = annotation;
                    break;
                }
            }

            // If we didn't find a item with the same type and reached the end, resize the array:
            if (i == annotationList.Length) {
                var newList = annotationList;
                Array.Resize(ref newList, i * 2);

                _annotations = newList;
                newList[i] = annotation;
            }
        }

        /// <summary>
        /// Copies all annotations from this instance to another annotated instance.
        /// Pre-existing annotations of the target instance are replaced.
        /// </summary>
        /// <param name="other">The other annotated instance.</param>
        public void CopyAnnotationsTo(AnnotatableObject other)
        {
            // Shares the same storage, so a later change to an array held by one object can show
            // up on the other.
            other._annotations = _annotations;
        }

        /// <summary>
        /// Clones the annotations from this instance to the specified <paramref name="other"/> instance.
        /// </summary>
        /// <param name="other">The other instance.</param>
        /// <remarks>
        /// This method tries to clone each annotation to at least the target instance.
        /// If this instance has annotations which do not implement ICloneable, these annotations are omitted.
        /// </remarks>
        public void CloneAnnotationsTo(AnnotatableObject other)
        {
            var value = _annotations;
            if (value == null) {
                other._annotations = null;
                return;
            }

            // Only annotations implementing ICloneable are carried over; the target's previous
            // annotations are replaced even when nothing is cloned, except in the single
            // non-cloneable case, where the target is left untouched.
            var annotationList = value as object[];

            // Handle non-array case
            if (annotationList == null) {
                var cloneable = value as ICloneable;
                if (cloneable != null) {
                    other._annotations = cloneable.Clone();
                }
            } else {
                // Null slots are dropped by OfType, so the result is compacted to a single object
                // or a full array.
                var newAnnotations = annotationList.OfType<ICloneable>().Select(cloneable => cloneable.Clone()).ToList();

                if (newAnnotations.Count == 0) {
                    other._annotations = null;
                } else if (newAnnotations.Count == 1) {
                    other._annotations = newAnnotations[0];
                } else {
                    other._annotations = newAnnotations.ToArray();
                }
            }
        }

        static bool IsOfType(object instance, Type type)
        {
            return instance.GetType() == type;
        }

        /// <summary>
        /// Removes the annotation of type T from this instance.
        /// </summary>
        void RemoveAnnotation<T>() where T : class
        {
            if (_annotations == null) {
                return;
            }

            var annotationList = _annotations as object[];
            if (annotationList == null) {
                if (IsOfType(_annotations, typeof(T))) {
                    _annotations = null;
                }
            } else {
                int pos = 0;
                int foundIndex = -1;
                int length = annotationList.Length;

                // The search ends at the first null, since no used slot follows it.
                for (; pos < length; pos++) {
                    var item = annotationList[pos];
                    if (item == null) {
                        break;
                    }

                    if (IsOfType(item, typeof(T))) {
                        foundIndex = pos;
                        break;
                    }
                }

                // we found one item at index foundIndex, so move all items after that up by 1
                if (foundIndex >= 0) {
                    // Shifts later entries left over the removed one and clears the last slot,
                    // keeping used slots contiguous; the array never shrinks.
                    for (var i = foundIndex; i < length - 1; i++) {
                        annotationList[i] = annotationList[i + 1];
                    }

                    annotationList[length - 1] = null;
                }
            }
        }

        #endregion
    }
}
